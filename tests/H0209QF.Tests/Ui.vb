Imports System.Reflection
Imports System.Threading

' Drives the program's own screen as a person would: the form is shown on one UI thread, its
' handlers run as their events would run them, and modal dialogs are answered from a timer.
Public Module Ui
    Private mCtl As Control
    Private ReadOnly mAnswers As New Queue(Of Action(Of Form))
    Public ReadOnly Messages As New List(Of String)
    Private mblnPending As Boolean
    Private mintIdle As Integer

    ' Runs body on the UI thread and rethrows what it throws.
    Public Sub OnUi(ByVal body As Action)
        If mCtl Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim th As New Thread(Sub()
                                     mCtl = New Control
                                     mCtl.CreateControl()
                                     Dim tmr As New Windows.Forms.Timer With {.Interval = 150}
                                     AddHandler tmr.Tick, AddressOf Tick
                                     tmr.Start()
                                     ready.Set()
                                     Application.Run()
                                 End Sub)
            th.IsBackground = True
            th.SetApartmentState(ApartmentState.STA)
            th.Start()
            ready.WaitOne()
        End If
        Dim err As Exception = Nothing
        mCtl.Invoke(Sub()
                        Try
                            mAnswers.Clear() : Messages.Clear()
                            body()
                        Catch ex As Exception
                            err = ex
                        End Try
                    End Sub)
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    Public ReadOnly IniFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "INI", "H0209QF_共通設定.xml")
    Private mstrIni As String

    ' The program as it starts (earlier screens closed), with the shared settings as shipped (or with a 伝票変更 password):
    ' the form shown, loaded and its masters read.
    Public Function Start(Optional ByVal intPass As Integer = 0) As frmH0209QF
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            f.Close()
        Next
        If mstrIni Is Nothing Then mstrIni = IO.File.ReadAllText(IniFile)
        IO.File.WriteAllText(IniFile, mstrIni.Replace("<Xml伝票変更Pass>0<", "<Xml伝票変更Pass>" & intPass & "<"))
        gobjCommDB = Nothing
        Dim frm As New frmH0209QF
        frm.Show()
        Pump()
        Return frm
    End Function

    Public Sub Pump(Optional ByVal ms As Integer = 200)
        Dim dtmEnd As Date = Date.Now.AddMilliseconds(ms)
        Do While Date.Now < dtmEnd
            Application.DoEvents()
            Thread.Sleep(5)
        Loop
    End Sub

    ' Calls a handler or routine of the form (or any object) by name, as its event would.
    Public Function Run(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim mi As MethodInfo = target.GetType.GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Try
            Return mi.Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ' An F-key or other key pressed on the form (KeyPreview) and released.
    Public Sub Key(ByVal frm As frmH0209QF, ByVal k As Keys)
        Run(frm, "frmH0209QF_KeyDown", frm, New KeyEventArgs(k))
        Run(frm, "frmH0209QF_KeyUp", frm, New KeyEventArgs(k))
    End Sub

    ' Types text into the grid's current cell key by key, then presses Enter.
    Public Sub TypeCell(ByVal grid As GrapeCity.Win.MultiRow.GcMultiRow, ByVal text As String)
        For Each c As Char In text
            Run(grid, "OnKeyPress", New KeyPressEventArgs(c))
        Next
        GridKey(grid, Keys.Enter)
    End Sub

    ' A key in the grid: Enter and Up/Down are the grid's own, other keys reach the editing control's handlers
    ' (the open editing control has the focus; without one the grid starts the edit).
    Public Sub GridKey(ByVal grid As GrapeCity.Win.MultiRow.GcMultiRow, ByVal k As Keys)
        If Not CBool(Run(grid, "ProcessCmdKey", New Message, k)) Then Run(If(grid.EditingControl, grid), "OnKeyDown", New KeyEventArgs(k))
    End Sub

    ' Queues answers for the next modal dialogs, in order. A message box's text goes to Messages.
    Public Sub Answer(ParamArray actions() As Action(Of Form))
        For Each a In actions
            mAnswers.Enqueue(a)
        Next
    End Sub

    Public Function Reply(ByVal result As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = result
    End Function

    ' Answers the innermost open dialog (a message box shown by a dialog being answered comes first).
    ' The answer runs from the message loop, not inside the timer, so that the timer goes on while it
    ' shows further dialogs. A dialog nobody answers is closed after a few seconds and noted, so that
    ' the test fails instead of hanging.
    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        If mblnPending Then Return
        Dim f As Form = Application.OpenForms.Cast(Of Form).Reverse.FirstOrDefault(Function(x) x.Modal AndAlso x.Visible)
        If f Is Nothing Then mintIdle = 0 : Return
        Dim fi As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim strText As String = If(fi Is Nothing, f.Text, CStr(fi.GetValue(f)))
        If mAnswers.Count = 0 Then
            mintIdle += 1
            If mintIdle > 20 Then Messages.Add("unanswered: " & strText) : f.DialogResult = DialogResult.Cancel
            Return
        End If
        If fi IsNot Nothing Then Messages.Add(strText)
        Dim a As Action(Of Form) = mAnswers.Dequeue
        mblnPending = True : mintIdle = 0
        mCtl.BeginInvoke(Sub()
                             mblnPending = False
                             a(f)
                         End Sub)
    End Sub

End Module
