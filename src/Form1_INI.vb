Imports System.IO

Partial Public Class Form1

#Region "INI file (parameters kept between runs)"
    ' One name=value a line, in a file beside the program.
    Private ReadOnly INI_FileName As String = Path.ChangeExtension(GetType(Form1).Assembly.Location, ".ini")

    ''' <summary>
    ''' Builds a new dictionary on each call, pairing each INI key with its text box; Load_INI and
    ''' Save_INI both go through it, so a pair added here is both saved and restored.
    ''' </summary>
    Private Function INI_Fields() As Dictionary(Of String, MyTextBox)
        Return New Dictionary(Of String, MyTextBox) From { _
            {"FirstInputSlot", txt_FirstInputSlot}, _
            {"NumInputSlots", txt_NumInputSlots}, _
            {"FirstOutputSlot", txt_FirstOutputSlot}, _
            {"PollingTime", txt_PollingTime}, _
            {"ChangeSpeed", txt_ChangeSpeed}}
    End Function

    ' ====================================================================================
    '   INI - LOAD (where there is no file, or a name is missing, the designer's value stays)
    ' ====================================================================================
    Private Sub Load_INI()
        ' With no file nothing is touched, so every control keeps its designer value.
        If Not File.Exists(INI_FileName) Then Exit Sub
        Dim values As New Dictionary(Of String, String)
        For Each line As String In File.ReadAllLines(INI_FileName)
            Dim i As Int32 = line.IndexOf("="c)
            ' The line is split at the first '=' only, so a value may itself hold '='. A line with
            ' no '=', or one starting with '=' (i = 0), is skipped, and a repeated key keeps its
            ' last value. For example, "Left=40" gives the key "Left" and the value "40".
            If i > 0 Then values(line.Substring(0, i)) = line.Substring(i + 1)
        Next

        For Each field As KeyValuePair(Of String, MyTextBox) In INI_Fields()
            ' The text is set exactly as read; MyTextBox applies its range only when NumericValue
            ' is read or set.
            If values.ContainsKey(field.Key) Then field.Value.Text = values(field.Key)
        Next
        ' The name is used only if it matches an item already in the list, so an unknown name
        ' leaves the current selection.
        If values.ContainsKey("Method") AndAlso cmb_Method.Items.Contains(values("Method")) Then
            cmb_Method.SelectedItem = values("Method")
        End If
        If values.ContainsKey("Left") AndAlso values.ContainsKey("Top") Then
            ' Val reads the leading number and gives 0 for text that is not numeric; the position
            ' changes only when both keys are present.
            Me.Location = New Point(Val(values("Left")), Val(values("Top")))
        End If
    End Sub

    ' ====================================================================================
    '   INI - SAVE
    ' ====================================================================================
    Private Sub Save_INI()
        Dim lines As New List(Of String)
        For Each field As KeyValuePair(Of String, MyTextBox) In INI_Fields()
            lines.Add(field.Key & "=" & field.Value.Text)
        Next
        ' The combo's Text is saved, and Load_INI matches it against Items.
        lines.Add("Method=" & cmb_Method.Text)
        lines.Add("Left=" & Me.Left)
        lines.Add("Top=" & Me.Top)
        ' WriteAllLines replaces the whole file, so any key not written here is gone after a save.
        File.WriteAllLines(INI_FileName, lines)
    End Sub
#End Region

End Class
