' Declares a public class whose body here holds no members.
Imports GrapeCity.Win.MultiRow

Public Class TemplateDetailInputView

End Class
