<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label_Color = New System.Windows.Forms.Label
        Me.TrackBar_Blue = New System.Windows.Forms.TrackBar
        Me.TrackBar_Green = New System.Windows.Forms.TrackBar
        Me.TrackBar_Red = New System.Windows.Forms.TrackBar
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txt_NumInputSlots = New DorlaVik.MyTextBox
        Me.txt_FirstOutputSlot = New DorlaVik.MyTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txt_FirstInputSlot = New DorlaVik.MyTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt_ChangeSpeed = New DorlaVik.MyTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txt_PollingTime = New DorlaVik.MyTextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmb_Method = New DorlaVik.MyComboBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox4.SuspendLayout()
        CType(Me.TrackBar_Blue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar_Green, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar_Red, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.GroupBox4.Controls.Add(Me.Label_Color)
        Me.GroupBox4.Controls.Add(Me.TrackBar_Blue)
        Me.GroupBox4.Controls.Add(Me.TrackBar_Green)
        Me.GroupBox4.Controls.Add(Me.TrackBar_Red)
        Me.GroupBox4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(179, 7)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(223, 173)
        Me.GroupBox4.TabIndex = 150
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Rgb controls"
        '
        'Label_Color
        '
        Me.Label_Color.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label_Color.BackColor = System.Drawing.Color.Black
        Me.Label_Color.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_Color.Location = New System.Drawing.Point(147, 19)
        Me.Label_Color.Name = "Label_Color"
        Me.Label_Color.Size = New System.Drawing.Size(66, 143)
        Me.Label_Color.TabIndex = 179
        '
        'TrackBar_Blue
        '
        Me.TrackBar_Blue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TrackBar_Blue.LargeChange = 10
        Me.TrackBar_Blue.Location = New System.Drawing.Point(93, 19)
        Me.TrackBar_Blue.Maximum = 1000
        Me.TrackBar_Blue.Name = "TrackBar_Blue"
        Me.TrackBar_Blue.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar_Blue.Size = New System.Drawing.Size(45, 151)
        Me.TrackBar_Blue.TabIndex = 178
        Me.TrackBar_Blue.TickFrequency = 100
        Me.TrackBar_Blue.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'TrackBar_Green
        '
        Me.TrackBar_Green.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TrackBar_Green.LargeChange = 10
        Me.TrackBar_Green.Location = New System.Drawing.Point(53, 19)
        Me.TrackBar_Green.Maximum = 1000
        Me.TrackBar_Green.Name = "TrackBar_Green"
        Me.TrackBar_Green.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar_Green.Size = New System.Drawing.Size(45, 151)
        Me.TrackBar_Green.TabIndex = 177
        Me.TrackBar_Green.TickFrequency = 100
        Me.TrackBar_Green.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'TrackBar_Red
        '
        Me.TrackBar_Red.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TrackBar_Red.LargeChange = 10
        Me.TrackBar_Red.Location = New System.Drawing.Point(13, 19)
        Me.TrackBar_Red.Maximum = 1000
        Me.TrackBar_Red.Name = "TrackBar_Red"
        Me.TrackBar_Red.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar_Red.Size = New System.Drawing.Size(45, 151)
        Me.TrackBar_Red.TabIndex = 176
        Me.TrackBar_Red.TickFrequency = 100
        Me.TrackBar_Red.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txt_NumInputSlots)
        Me.GroupBox1.Controls.Add(Me.txt_FirstOutputSlot)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txt_FirstInputSlot)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(6, 101)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(167, 79)
        Me.GroupBox1.TabIndex = 209
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Slots"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 14)
        Me.Label5.TabIndex = 189
        Me.Label5.Text = "Num input slots"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 14)
        Me.Label3.TabIndex = 187
        Me.Label3.Text = "First output slot"
        '
        'txt_NumInputSlots
        '
        Me.txt_NumInputSlots.ArrowsIncrement = 1
        Me.txt_NumInputSlots.BackColor = System.Drawing.Color.MintCream
        Me.txt_NumInputSlots.BackColor_Over = System.Drawing.Color.Moccasin
        Me.txt_NumInputSlots.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_NumInputSlots.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NumInputSlots.ForeColor = System.Drawing.Color.Black
        Me.txt_NumInputSlots.Increment = 0.2
        Me.txt_NumInputSlots.Location = New System.Drawing.Point(119, 38)
        Me.txt_NumInputSlots.MaxValue = 127
        Me.txt_NumInputSlots.MinValue = 1
        Me.txt_NumInputSlots.Multiline = True
        Me.txt_NumInputSlots.Name = "txt_NumInputSlots"
        Me.txt_NumInputSlots.NumericValue = 12
        Me.txt_NumInputSlots.NumericValueInteger = 12
        Me.txt_NumInputSlots.RectangleColor = System.Drawing.Color.PowderBlue
        Me.txt_NumInputSlots.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
        Me.txt_NumInputSlots.RoundingStep = 0
        Me.txt_NumInputSlots.ShadowColor = System.Drawing.Color.LightGray
        Me.txt_NumInputSlots.Size = New System.Drawing.Size(38, 15)
        Me.txt_NumInputSlots.SuppressZeros = True
        Me.txt_NumInputSlots.TabIndex = 188
        Me.txt_NumInputSlots.Text = "12"
        Me.txt_NumInputSlots.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_FirstOutputSlot
        '
        Me.txt_FirstOutputSlot.ArrowsIncrement = 1
        Me.txt_FirstOutputSlot.BackColor = System.Drawing.Color.MintCream
        Me.txt_FirstOutputSlot.BackColor_Over = System.Drawing.Color.Moccasin
        Me.txt_FirstOutputSlot.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_FirstOutputSlot.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_FirstOutputSlot.ForeColor = System.Drawing.Color.Black
        Me.txt_FirstOutputSlot.Increment = 0.2
        Me.txt_FirstOutputSlot.Location = New System.Drawing.Point(119, 57)
        Me.txt_FirstOutputSlot.MaxValue = 990
        Me.txt_FirstOutputSlot.MinValue = -1
        Me.txt_FirstOutputSlot.Multiline = True
        Me.txt_FirstOutputSlot.Name = "txt_FirstOutputSlot"
        Me.txt_FirstOutputSlot.NumericValue = -1
        Me.txt_FirstOutputSlot.NumericValueInteger = -1
        Me.txt_FirstOutputSlot.RectangleColor = System.Drawing.Color.PowderBlue
        Me.txt_FirstOutputSlot.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
        Me.txt_FirstOutputSlot.RoundingStep = 0
        Me.txt_FirstOutputSlot.ShadowColor = System.Drawing.Color.LightGray
        Me.txt_FirstOutputSlot.Size = New System.Drawing.Size(38, 15)
        Me.txt_FirstOutputSlot.SuppressZeros = True
        Me.txt_FirstOutputSlot.TabIndex = 185
        Me.txt_FirstOutputSlot.Text = "-1"
        Me.txt_FirstOutputSlot.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 14)
        Me.Label4.TabIndex = 187
        Me.Label4.Text = "First input slot"
        '
        'txt_FirstInputSlot
        '
        Me.txt_FirstInputSlot.ArrowsIncrement = 1
        Me.txt_FirstInputSlot.BackColor = System.Drawing.Color.MintCream
        Me.txt_FirstInputSlot.BackColor_Over = System.Drawing.Color.Moccasin
        Me.txt_FirstInputSlot.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_FirstInputSlot.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_FirstInputSlot.ForeColor = System.Drawing.Color.Black
        Me.txt_FirstInputSlot.Increment = 0.2
        Me.txt_FirstInputSlot.Location = New System.Drawing.Point(119, 19)
        Me.txt_FirstInputSlot.MaxValue = 990
        Me.txt_FirstInputSlot.MinValue = -1
        Me.txt_FirstInputSlot.Multiline = True
        Me.txt_FirstInputSlot.Name = "txt_FirstInputSlot"
        Me.txt_FirstInputSlot.NumericValue = -1
        Me.txt_FirstInputSlot.NumericValueInteger = -1
        Me.txt_FirstInputSlot.RectangleColor = System.Drawing.Color.PowderBlue
        Me.txt_FirstInputSlot.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
        Me.txt_FirstInputSlot.RoundingStep = 0
        Me.txt_FirstInputSlot.ShadowColor = System.Drawing.Color.LightGray
        Me.txt_FirstInputSlot.Size = New System.Drawing.Size(38, 15)
        Me.txt_FirstInputSlot.SuppressZeros = True
        Me.txt_FirstInputSlot.TabIndex = 185
        Me.txt_FirstInputSlot.Text = "-1"
        Me.txt_FirstInputSlot.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 14)
        Me.Label1.TabIndex = 193
        Me.Label1.Text = "Change speed"
        '
        'txt_ChangeSpeed
        '
        Me.txt_ChangeSpeed.ArrowsIncrement = 1
        Me.txt_ChangeSpeed.BackColor = System.Drawing.Color.MintCream
        Me.txt_ChangeSpeed.BackColor_Over = System.Drawing.Color.Moccasin
        Me.txt_ChangeSpeed.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_ChangeSpeed.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_ChangeSpeed.ForeColor = System.Drawing.Color.Black
        Me.txt_ChangeSpeed.Increment = 0.2
        Me.txt_ChangeSpeed.Location = New System.Drawing.Point(119, 65)
        Me.txt_ChangeSpeed.MaxValue = 100
        Me.txt_ChangeSpeed.MinValue = 1
        Me.txt_ChangeSpeed.Multiline = True
        Me.txt_ChangeSpeed.Name = "txt_ChangeSpeed"
        Me.txt_ChangeSpeed.NumericValue = 30
        Me.txt_ChangeSpeed.NumericValueInteger = 30
        Me.txt_ChangeSpeed.RectangleColor = System.Drawing.Color.PowderBlue
        Me.txt_ChangeSpeed.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
        Me.txt_ChangeSpeed.RoundingStep = 0
        Me.txt_ChangeSpeed.ShadowColor = System.Drawing.Color.LightGray
        Me.txt_ChangeSpeed.Size = New System.Drawing.Size(38, 15)
        Me.txt_ChangeSpeed.SuppressZeros = True
        Me.txt_ChangeSpeed.TabIndex = 192
        Me.txt_ChangeSpeed.Text = "30"
        Me.txt_ChangeSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 47)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(91, 14)
        Me.Label6.TabIndex = 191
        Me.Label6.Text = "Loop time (ms)"
        '
        'txt_PollingTime
        '
        Me.txt_PollingTime.ArrowsIncrement = 1
        Me.txt_PollingTime.BackColor = System.Drawing.Color.MintCream
        Me.txt_PollingTime.BackColor_Over = System.Drawing.Color.Moccasin
        Me.txt_PollingTime.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_PollingTime.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_PollingTime.ForeColor = System.Drawing.Color.Black
        Me.txt_PollingTime.Increment = 0.2
        Me.txt_PollingTime.Location = New System.Drawing.Point(119, 46)
        Me.txt_PollingTime.MaxValue = 1000
        Me.txt_PollingTime.MinValue = 1
        Me.txt_PollingTime.Multiline = True
        Me.txt_PollingTime.Name = "txt_PollingTime"
        Me.txt_PollingTime.NumericValue = 5
        Me.txt_PollingTime.NumericValueInteger = 5
        Me.txt_PollingTime.RectangleColor = System.Drawing.Color.PowderBlue
        Me.txt_PollingTime.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
        Me.txt_PollingTime.RoundingStep = 0
        Me.txt_PollingTime.ShadowColor = System.Drawing.Color.LightGray
        Me.txt_PollingTime.Size = New System.Drawing.Size(38, 15)
        Me.txt_PollingTime.SuppressZeros = True
        Me.txt_PollingTime.TabIndex = 190
        Me.txt_PollingTime.Text = "5"
        Me.txt_PollingTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.GroupBox2.Controls.Add(Me.cmb_Method)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txt_ChangeSpeed)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txt_PollingTime)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(6, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(167, 89)
        Me.GroupBox2.TabIndex = 210
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Controls"
        '
        'cmb_Method
        '
        Me.cmb_Method.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmb_Method.ArrowButtonColor = System.Drawing.Color.Transparent
        Me.cmb_Method.ArrowColor = System.Drawing.Color.Transparent
        Me.cmb_Method.BackColor = System.Drawing.Color.MintCream
        Me.cmb_Method.BackColor_Focused = System.Drawing.Color.MintCream
        Me.cmb_Method.BackColor_Over = System.Drawing.Color.Moccasin
        Me.cmb_Method.BorderColor = System.Drawing.Color.PowderBlue
        Me.cmb_Method.BorderSize = 1
        Me.cmb_Method.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmb_Method.DropDown_BackColor = System.Drawing.Color.AliceBlue
        Me.cmb_Method.DropDown_BackSelected = System.Drawing.Color.LightBlue
        Me.cmb_Method.DropDown_BorderColor = System.Drawing.Color.Gainsboro
        Me.cmb_Method.DropDown_ForeColor = System.Drawing.Color.Black
        Me.cmb_Method.DropDown_ForeSelected = System.Drawing.Color.Black
        Me.cmb_Method.DropDownHeight = 400
        Me.cmb_Method.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Method.DropDownWidth = 60
        Me.cmb_Method.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_Method.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_Method.ForeColor = System.Drawing.Color.Black
        Me.cmb_Method.IntegralHeight = False
        Me.cmb_Method.ItemHeight = 12
        Me.cmb_Method.Location = New System.Drawing.Point(15, 21)
        Me.cmb_Method.MaxDropDownItems = 99
        Me.cmb_Method.Name = "cmb_Method"
        Me.cmb_Method.ShadowColor = System.Drawing.Color.Transparent
        Me.cmb_Method.Size = New System.Drawing.Size(142, 18)
        Me.cmb_Method.TabIndex = 194
        Me.cmb_Method.TextPosition = 2
        '
        'Timer1
        '
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(408, 185)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Opacity = 0
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "DorlaVik"
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.TrackBar_Blue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar_Green, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar_Red, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TrackBar_Red As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBar_Green As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBar_Blue As System.Windows.Forms.TrackBar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt_FirstInputSlot As DorlaVik.MyTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt_PollingTime As DorlaVik.MyTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_NumInputSlots As DorlaVik.MyTextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_FirstOutputSlot As DorlaVik.MyTextBox
    Friend WithEvents Label_Color As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_ChangeSpeed As DorlaVik.MyTextBox
    Friend WithEvents cmb_Method As DorlaVik.MyComboBox

End Class
