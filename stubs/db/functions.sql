-- Stand-in only: Oracle's NVL and DECODE for the SQL the program sends as written.
CREATE OR REPLACE FUNCTION nvl(anycompatible, anycompatible) RETURNS anycompatible
  AS 'SELECT coalesce($1, $2)' LANGUAGE sql IMMUTABLE;
CREATE OR REPLACE FUNCTION decode(anycompatible, anycompatible, anycompatible, anycompatible)
  RETURNS anycompatible AS 'SELECT CASE WHEN $1 = $2 THEN $3 ELSE $4 END' LANGUAGE sql IMMUTABLE;
