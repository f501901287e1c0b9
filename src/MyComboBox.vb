' ====================================================================================
'   MYCOMBOBOX - owner-drawn list with its own colours, frame, shadow and arrow
'   A Transparent colour leaves the system's look for that part.
' ====================================================================================
Public Class MyComboBox
    Inherits ComboBox

    ''' <summary>
    ''' An Empty colour here leaves BackColor as it is in that state, because UpdateBackColor tests
    ''' IsEmpty. The frame, shadow, arrow and list-border colours are tested on alpha instead.
    ''' </summary>
    Public Property BackColor_Over As Color
    Public Property BackColor_Focused As Color
    Public Property BorderColor As Color
    Public Property BorderSize As Int32 = 1
    Public Property ShadowColor As Color
    Public Property ArrowColor As Color
    Public Property ArrowButtonColor As Color
    Public Property DropDown_BackColor As Color = SystemColors.Window
    Public Property DropDown_ForeColor As Color = SystemColors.WindowText
    Public Property DropDown_BackSelected As Color = SystemColors.Highlight
    Public Property DropDown_ForeSelected As Color = SystemColors.HighlightText
    Public Property DropDown_BorderColor As Color
    ''' <summary>
    ''' Pixel offset added to each item's left edge when its text is drawn.
    ''' </summary>
    Public Property TextPosition As Int32

    ''' <summary>
    ''' Through WithEvents, assigning this moves the Parent_Paint handler from the old parent's
    ''' Paint event to the new one's.
    ''' </summary>
    Private WithEvents mParent As Control
    ''' <summary>
    ''' Set on the first UpdateBackColor call and restored whenever neither the mouse nor the focus
    ''' state applies.
    ''' </summary>
    Private mBackColor As Color
    Private mMouseOver As Boolean

#Region "Items"
    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        ' An index of -1 comes with an empty selection; returning here avoids Items(-1).
        If e.Index < 0 Then Exit Sub
        Dim back As Color = DropDown_BackColor
        Dim fore As Color = DropDown_ForeColor
        ' The ComboBoxEdit state is the item shown in the closed box, which takes the control's
        ' own colours instead of the list's.
        Dim isEdit As Boolean = (e.State And DrawItemState.ComboBoxEdit) <> 0
        If isEdit Then
            back = BackColor
            fore = ForeColor
        ElseIf (e.State And DrawItemState.Selected) <> 0 Then
            back = DropDown_BackSelected
            fore = DropDown_ForeSelected
        End If
        Using br As New SolidBrush(back)
            e.Graphics.FillRectangle(br, e.Bounds)
        End Using
        TextRenderer.DrawText(e.Graphics, GetItemText(Items(e.Index)), Font, _
            New Point(e.Bounds.X + TextPosition, e.Bounds.Y), fore)

        ' The list's frame: its sides on every item, its top on the first, its bottom on the last.
        If Not isEdit AndAlso DropDown_BorderColor.A > 0 Then
            Using p As New Pen(DropDown_BorderColor)
                Dim rc As Rectangle = e.Bounds
                e.Graphics.DrawLine(p, rc.Left, rc.Top, rc.Left, rc.Bottom)
                e.Graphics.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom)
                If e.Index = 0 Then e.Graphics.DrawLine(p, rc.Left, rc.Top, rc.Right, rc.Top)
                ' Right - 1 and Bottom - 1 keep the lines inside the item's bounds. With a single
                ' item, both the top and bottom lines are drawn.
                If e.Index = Items.Count - 1 Then e.Graphics.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right, rc.Bottom - 1)
            End Using
        End If
        MyBase.OnDrawItem(e)
    End Sub
#End Region

#Region "Back colour: over, focused"
    Private Sub UpdateBackColor()
        ' Only the first call captures the base colour, so the colours this method sets later
        ' never overwrite it. Hover wins over focus: when both hold, BackColor_Over is used.
        If mBackColor.IsEmpty Then mBackColor = BackColor
        If mMouseOver AndAlso Not BackColor_Over.IsEmpty Then
            BackColor = BackColor_Over
        ElseIf Focused AndAlso Not BackColor_Focused.IsEmpty Then
            BackColor = BackColor_Focused
        Else
            BackColor = mBackColor
        End If
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        mMouseOver = True
        UpdateBackColor()
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        mMouseOver = False
        UpdateBackColor()
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        UpdateBackColor()
        MyBase.OnGotFocus(e)
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
        UpdateBackColor()
        MyBase.OnLostFocus(e)
    End Sub
#End Region

#Region "Frame, shadow and arrow"
    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        mParent = Parent
        MyBase.OnParentChanged(e)
    End Sub

    Private Sub Parent_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles mParent.Paint
        ' The frame and shadow lie outside this control's Bounds, so they are painted on the
        ' parent's surface and appear only when the parent paints.
        DrawFrameAndShadow(e.Graphics, Me, BorderColor, BorderSize, ButtonBorderStyle.Solid, ShadowColor)
    End Sub

    ' The arrow button is drawn by the system, so it is painted over after each WM_PAINT.
    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        ' &HF is WM_PAINT. When both arrow colours are transparent, the system's button is left as
        ' drawn.
        If m.Msg <> &HF OrElse (ArrowButtonColor.A = 0 AndAlso ArrowColor.A = 0) Then Exit Sub
        Dim w As Int32 = SystemInformation.VerticalScrollBarWidth
        ' Covers the drop button: one scroll-bar width at the right edge, inset 1 px. For example,
        ' a Width of 120 with w = 17 gives x = 102.
        Dim rc As New Rectangle(Width - w - 1, 1, w, Height - 2)
        Using g As Graphics = CreateGraphics()
            If ArrowButtonColor.A > 0 Then
                Using br As New SolidBrush(ArrowButtonColor)
                    g.FillRectangle(br, rc)
                End Using
            End If
            If ArrowColor.A > 0 Then
                Dim cx As Int32 = rc.Left + rc.Width \ 2
                Dim cy As Int32 = rc.Top + rc.Height \ 2
                Using br As New SolidBrush(ArrowColor)
                    ' A downward triangle 8 px wide and 4 px tall, centred in the button.
                    g.FillPolygon(br, New Point() {New Point(cx - 4, cy - 2), New Point(cx + 4, cy - 2), New Point(cx, cy + 2)})
                End Using
            End If
        End Using
    End Sub
#End Region

End Class
