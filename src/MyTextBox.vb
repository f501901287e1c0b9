' ====================================================================================
'   MYTEXTBOX - numeric field: value kept within MinValue..MaxValue, arrow keys and
'   mouse drag change it, hover colour, frame and shadow drawn on the parent
' ====================================================================================
Public Class MyTextBox
    Inherits TextBox

    ''' <summary>
    ''' MinValue defaults to 0. A RoundingStep of 0 or less means no rounding.
    ''' </summary>
    Public Property MinValue As Double
    Public Property MaxValue As Double = 100
    Public Property RoundingStep As Double
    Public Property SuppressZeros As Boolean
    Public Property ArrowsIncrement As Double = 1
    Public Property Increment As Double = 1
    Public Property BackColor_Over As Color
    Public Property RectangleColor As Color
    Public Property RectangleStyle As ButtonBorderStyle = ButtonBorderStyle.Solid
    Public Property ShadowColor As Color

    ''' <summary>
    ''' Through WithEvents, assigning this moves the Parent_Paint handler to the new parent's Paint
    ''' event.
    ''' </summary>
    Private WithEvents mParent As Control
    Private mBackColor As Color
    Private mDragY As Int32
    Private mDragValue As Double

#Region "Value"
    ' Text that is not a number reads as MinValue.
    Public Property NumericValue As Double
        Get
            Dim v As Double
            ' TryParse uses the current culture; text it rejects, including "", becomes MinValue
            ' before Limit is applied.
            If Not Double.TryParse(Text, v) Then v = MinValue
            Return Limit(v)
        End Get
        Set(ByVal value As Double)
            value = Limit(value)
            ' "0.##" drops trailing zeros (12 gives "12", 2.5 gives "2.5"), while "0.00" always
            ' keeps two decimals.
            Text = value.ToString(If(SuppressZeros, "0.##", "0.00"))
        End Set
    End Property

    Public Property NumericValueInteger As Int32
        Get
            ' CInt rounds halves to even, so 2.5 gives 2.
            Return CInt(NumericValue)
        End Get
        Set(ByVal value As Int32)
            NumericValue = value
        End Set
    End Property

    Private Function Limit(ByVal v As Double) As Double
        ' Rounding comes before clamping, so the result stays in range even when rounding passes a
        ' bound. For example, with a step of 0.5, 2.3 / 0.5 = 4.6 rounds to 5, giving 2.5.
        If RoundingStep > 0 Then v = Math.Round(v / RoundingStep) * RoundingStep
        Return Math.Max(MinValue, Math.Min(MaxValue, v))
    End Function
#End Region

#Region "Keys and mouse"
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        Select Case e.KeyCode
            ' Each press reads NumericValue first, so text that is not a number steps from
            ' MinValue. Handled keeps the caret from moving.
            Case Keys.Up : NumericValue += ArrowsIncrement : e.Handled = True
            Case Keys.Down : NumericValue -= ArrowsIncrement : e.Handled = True
        End Select
        MyBase.OnKeyDown(e)
    End Sub

    ' Multiline only for the height: Enter puts no new line into the text.
    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        If e.KeyChar = vbCr OrElse e.KeyChar = vbLf Then e.Handled = True
        MyBase.OnKeyPress(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        ' The drag is measured from the press point and value, so clamping during a move does not
        ' accumulate.
        mDragY = e.Y
        mDragValue = NumericValue
        MyBase.OnMouseDown(e)
    End Sub

    ' Dragging up with the left button raises the value by Increment for each pixel.
    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        If e.Button = MouseButtons.Left AndAlso e.Y <> mDragY Then
            ' For example, pressed at Y 30 with value 10 and Increment 1, moving to Y 20 gives 10
            ' + 10 = 20; moving below Y 30 lowers the value.
            NumericValue = mDragValue + (mDragY - e.Y) * Increment
        End If
        MyBase.OnMouseMove(e)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        ' Captured on every enter, so a BackColor set by code while the mouse was outside is what
        ' comes back.
        mBackColor = BackColor
        If Not BackColor_Over.IsEmpty Then BackColor = BackColor_Over
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        ' Restores only after an enter has stored a colour.
        If Not mBackColor.IsEmpty Then BackColor = mBackColor
        MyBase.OnMouseLeave(e)
    End Sub
#End Region

#Region "Frame and shadow"
    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        mParent = Parent
        MyBase.OnParentChanged(e)
    End Sub

    Private Sub Parent_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles mParent.Paint
        DrawFrameAndShadow(e.Graphics, Me, RectangleColor, 1, RectangleStyle, ShadowColor)
    End Sub
#End Region

End Class
