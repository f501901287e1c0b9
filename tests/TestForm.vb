Imports System.Reflection
Imports System.Threading
Imports DorlaVik.Pribevel

' Shows a Form1 as the program does, and reaches into it where a test must.
Module TestForm

    Public ReadOnly IniFile As String = IO.Path.ChangeExtension(GetType(Form1).Assembly.Location, ".ini")

    ' A Form1 shown as at a program start: closing one leaves EventsAreEnabled as its last
    ' timer tick set it, which a new process would not see.
    Function ShowForm(Optional ByVal keepIni As Boolean = False) As Form1
        If Not keepIni Then IO.File.Delete(IniFile)
        EventsAreEnabled = False
        Dim f As New Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' Runs body on a shown Form1 that starts from the designer's values, then closes it.
    Sub WithForm(ByVal body As Action(Of Form1))
        Dim f As Form1 = ShowForm()
        Try
            body(f)
        Finally
            f.Close()
        End Try
    End Sub

    ' Pumps the form's messages until cond holds; False after a generous deadline.
    Function WaitFor(ByVal cond As Func(Of Boolean)) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until cond()
            If sw.ElapsedMilliseconds > 10000 Then Return False
            Application.DoEvents()
            Thread.Sleep(1)
        Loop
        Return True
    End Function

    ' Raises a control's event through its protected On... method.
    Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {e})
    End Sub

    Function Field(ByVal f As Form1, ByVal name As String) As Object
        Return GetType(Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    Sub ChooseMethod(ByVal f As Form1, ByVal index As Int32)
        f.cmb_Method.SelectedIndex = index
        Raise(f.cmb_Method, "OnSelectionChangeCommitted", EventArgs.Empty)
    End Sub

    ' Output slots first..first+2, and the colour of RgbArray(n) as they should hold it.
    Function Outputs(ByVal first As Int32) As Single()
        Return {Slots.ReadSlot_NoNan(first), Slots.ReadSlot_NoNan(first + 1), Slots.ReadSlot_NoNan(first + 2)}
    End Function

    Function RgbOf(ByVal f As Form1, ByVal n As Int32) As Single()
        Dim c As Form1.Color1000 = CType(Field(f, "RgbArray"), Form1.Color1000())(n)
        Return {c.r, c.g, c.b}
    End Function

End Module
