' ====================================================================================
'   SHARED HELPERS (used by Form1)
' ====================================================================================
Module Utils

    ' False while the form is loading, closing or being updated by code, so that the
    ' control events do not run the handlers.
    Friend EventsAreEnabled As Boolean

    ' ====================================================================================
    '   TITLE AND VERSION FROM THE PROJECT PROPERTIES/APPLICATION/ASSEMBLY
    ' ====================================================================================
    Friend Function AppTitleAndVersion(ByVal name As String) As String
        Dim asm As Reflection.Assembly = GetType(Utils).Assembly
        Dim title As Reflection.AssemblyTitleAttribute = _
            Attribute.GetCustomAttribute(asm, GetType(Reflection.AssemblyTitleAttribute))
        If title IsNot Nothing AndAlso title.Title <> "" Then name = title.Title
        Return name & " " & asm.GetName().Version.ToString(3)
    End Function

    ' ====================================================================================
    '   COMBO - FILL WITH THE NAMES OF AN ENUM, IN DECLARATION ORDER
    ' ====================================================================================
    Friend Sub Combo_InitFromEnum(ByVal cmb As ComboBox, ByVal enumType As Type)
        cmb.Items.Clear()
        cmb.Items.AddRange([Enum].GetNames(enumType))
    End Sub

    ' ====================================================================================
    '   FORM - KEEP INSIDE THE SCREEN'S WORKING AREA
    ' ====================================================================================
    Friend Sub LimitFormPosition(ByVal f As Form)
        Dim area As Rectangle = Screen.FromControl(f).WorkingArea
        Dim x As Int32 = Math.Max(area.Left, Math.Min(f.Left, area.Right - f.Width))
        Dim y As Int32 = Math.Max(area.Top, Math.Min(f.Top, area.Bottom - f.Height))
        If x <> f.Left OrElse y <> f.Top Then f.Location = New Point(x, y)
    End Sub

    ' ====================================================================================
    '   FRAME AND SHADOW OF A CONTROL, DRAWN ON ITS PARENT (MyTextBox, MyComboBox)
    '   A Transparent colour draws nothing, which leaves the system's look.
    ' ====================================================================================
    Friend Sub DrawFrameAndShadow(ByVal g As Graphics, ByVal ctl As Control, ByVal frameColor As Color, _
                                  ByVal frameSize As Int32, ByVal style As ButtonBorderStyle, ByVal shadowColor As Color)
        If Not ctl.Visible Then Exit Sub
        If shadowColor.A > 0 Then
            Using br As New SolidBrush(shadowColor)
                g.FillRectangle(br, ctl.Left + 2, ctl.Top + 2, ctl.Width + frameSize, ctl.Height + frameSize)
            End Using
        End If
        If frameColor.A > 0 AndAlso frameSize > 0 Then
            Dim rc As Rectangle = Rectangle.Inflate(ctl.Bounds, frameSize, frameSize)
            ControlPaint.DrawBorder(g, rc, frameColor, frameSize, style, frameColor, frameSize, style, _
                                    frameColor, frameSize, style, frameColor, frameSize, style)
        End If
    End Sub

End Module
