<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class konverzija_roletne
    Inherits SyteVel.LocalizedForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.XBtn_OK = New OPP3CustomControls.xButton()
        Me.XBt_Cancel = New OPP3CustomControls.xButton()
        Me.Label_serija = New System.Windows.Forms.Label()
        Me.ComboBox_serija_profila = New OPP3CustomControls.xComboBox()
        Me.GroupBox_sistemi = New System.Windows.Forms.GroupBox()
        Me.ComboBox_komarnik = New OPP3CustomControls.xComboBox()
        Me.Label_komarnik = New System.Windows.Forms.Label()
        Me.ComboBox_gurtna = New OPP3CustomControls.xComboBox()
        Me.Label_gurtna = New System.Windows.Forms.Label()
        Me.ComboBox_motor = New OPP3CustomControls.xComboBox()
        Me.Label_motor = New System.Windows.Forms.Label()
        Me.ComboBox_kurbla = New OPP3CustomControls.xComboBox()
        Me.Label_kurbla = New System.Windows.Forms.Label()
        Me.ComboBox_izvodjenje = New OPP3CustomControls.xComboBox()
        Me.Label_izvodjenje = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_roletna = New OPP3CustomControls.xComboBox()
        Me.Label_roletna = New System.Windows.Forms.Label()
        Me.GroupBox_sistemi.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'XBtn_OK
        '
        Me.XBtn_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XBtn_OK.Location = New System.Drawing.Point(352, 14)
        Me.XBtn_OK.Name = "XBtn_OK"
        Me.XBtn_OK.Size = New System.Drawing.Size(123, 37)
        Me.XBtn_OK.TabIndex = 0
        Me.XBtn_OK.Text = "OK"
        Me.XBtn_OK.UseVisualStyleBackColor = True
        '
        'XBt_Cancel
        '
        Me.XBt_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XBt_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.XBt_Cancel.Location = New System.Drawing.Point(352, 61)
        Me.XBt_Cancel.Name = "XBt_Cancel"
        Me.XBt_Cancel.Size = New System.Drawing.Size(123, 23)
        Me.XBt_Cancel.TabIndex = 1
        Me.XBt_Cancel.Text = "Odustani"
        Me.XBt_Cancel.UseVisualStyleBackColor = True
        '
        'Label_serija
        '
        Me.Label_serija.AutoSize = True
        Me.Label_serija.Location = New System.Drawing.Point(11, 16)
        Me.Label_serija.Name = "Label_serija"
        Me.Label_serija.Size = New System.Drawing.Size(64, 13)
        Me.Label_serija.TabIndex = 2
        Me.Label_serija.Text = "Serija profila"
        '
        'ComboBox_serija_profila
        '
        Me.ComboBox_serija_profila.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_serija_profila.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_serija_profila.Enabled = False
        Me.ComboBox_serija_profila.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_serija_profila.FormattingEnabled = True
        Me.ComboBox_serija_profila.Location = New System.Drawing.Point(14, 33)
        Me.ComboBox_serija_profila.Name = "ComboBox_serija_profila"
        Me.ComboBox_serija_profila.Size = New System.Drawing.Size(301, 21)
        Me.ComboBox_serija_profila.Sorted = True
        Me.ComboBox_serija_profila.TabIndex = 3
        '
        'GroupBox_sistemi
        '
        Me.GroupBox_sistemi.Controls.Add(Me.ComboBox_komarnik)
        Me.GroupBox_sistemi.Controls.Add(Me.Label_komarnik)
        Me.GroupBox_sistemi.Controls.Add(Me.ComboBox_gurtna)
        Me.GroupBox_sistemi.Controls.Add(Me.Label_gurtna)
        Me.GroupBox_sistemi.Controls.Add(Me.ComboBox_motor)
        Me.GroupBox_sistemi.Controls.Add(Me.Label_motor)
        Me.GroupBox_sistemi.Controls.Add(Me.ComboBox_kurbla)
        Me.GroupBox_sistemi.Controls.Add(Me.Label_kurbla)
        Me.GroupBox_sistemi.Location = New System.Drawing.Point(12, 171)
        Me.GroupBox_sistemi.Name = "GroupBox_sistemi"
        Me.GroupBox_sistemi.Size = New System.Drawing.Size(329, 205)
        Me.GroupBox_sistemi.TabIndex = 4
        Me.GroupBox_sistemi.TabStop = False
        '
        'ComboBox_komarnik
        '
        Me.ComboBox_komarnik.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_komarnik.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_komarnik.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_komarnik.FormattingEnabled = True
        Me.ComboBox_komarnik.Location = New System.Drawing.Point(15, 167)
        Me.ComboBox_komarnik.Name = "ComboBox_komarnik"
        Me.ComboBox_komarnik.Size = New System.Drawing.Size(301, 21)
        Me.ComboBox_komarnik.Sorted = True
        Me.ComboBox_komarnik.TabIndex = 13
        '
        'Label_komarnik
        '
        Me.Label_komarnik.AutoSize = True
        Me.Label_komarnik.Location = New System.Drawing.Point(13, 151)
        Me.Label_komarnik.Name = "Label_komarnik"
        Me.Label_komarnik.Size = New System.Drawing.Size(51, 13)
        Me.Label_komarnik.TabIndex = 12
        Me.Label_komarnik.Text = "Komarnik"
        '
        'ComboBox_gurtna
        '
        Me.ComboBox_gurtna.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_gurtna.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_gurtna.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_gurtna.FormattingEnabled = True
        Me.ComboBox_gurtna.Location = New System.Drawing.Point(15, 124)
        Me.ComboBox_gurtna.Name = "ComboBox_gurtna"
        Me.ComboBox_gurtna.Size = New System.Drawing.Size(301, 21)
        Me.ComboBox_gurtna.Sorted = True
        Me.ComboBox_gurtna.TabIndex = 11
        '
        'Label_gurtna
        '
        Me.Label_gurtna.AutoSize = True
        Me.Label_gurtna.Location = New System.Drawing.Point(12, 108)
        Me.Label_gurtna.Name = "Label_gurtna"
        Me.Label_gurtna.Size = New System.Drawing.Size(39, 13)
        Me.Label_gurtna.TabIndex = 10
        Me.Label_gurtna.Text = "Gurtna"
        '
        'ComboBox_motor
        '
        Me.ComboBox_motor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_motor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_motor.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_motor.FormattingEnabled = True
        Me.ComboBox_motor.Location = New System.Drawing.Point(15, 83)
        Me.ComboBox_motor.Name = "ComboBox_motor"
        Me.ComboBox_motor.Size = New System.Drawing.Size(301, 21)
        Me.ComboBox_motor.Sorted = True
        Me.ComboBox_motor.TabIndex = 9
        '
        'Label_motor
        '
        Me.Label_motor.AutoSize = True
        Me.Label_motor.Location = New System.Drawing.Point(13, 67)
        Me.Label_motor.Name = "Label_motor"
        Me.Label_motor.Size = New System.Drawing.Size(34, 13)
        Me.Label_motor.TabIndex = 8
        Me.Label_motor.Text = "Motor"
        '
        'ComboBox_kurbla
        '
        Me.ComboBox_kurbla.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_kurbla.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_kurbla.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_kurbla.FormattingEnabled = True
        Me.ComboBox_kurbla.Location = New System.Drawing.Point(15, 39)
        Me.ComboBox_kurbla.Name = "ComboBox_kurbla"
        Me.ComboBox_kurbla.Size = New System.Drawing.Size(301, 21)
        Me.ComboBox_kurbla.Sorted = True
        Me.ComboBox_kurbla.TabIndex = 7
        '
        'Label_kurbla
        '
        Me.Label_kurbla.AutoSize = True
        Me.Label_kurbla.Location = New System.Drawing.Point(13, 23)
        Me.Label_kurbla.Name = "Label_kurbla"
        Me.Label_kurbla.Size = New System.Drawing.Size(37, 13)
        Me.Label_kurbla.TabIndex = 6
        Me.Label_kurbla.Text = "Kurbla"
        '
        'ComboBox_izvodjenje
        '
        Me.ComboBox_izvodjenje.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_izvodjenje.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_izvodjenje.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_izvodjenje.FormattingEnabled = True
        Me.ComboBox_izvodjenje.Location = New System.Drawing.Point(14, 75)
        Me.ComboBox_izvodjenje.Name = "ComboBox_izvodjenje"
        Me.ComboBox_izvodjenje.Size = New System.Drawing.Size(301, 21)
        Me.ComboBox_izvodjenje.Sorted = True
        Me.ComboBox_izvodjenje.TabIndex = 5
        '
        'Label_izvodjenje
        '
        Me.Label_izvodjenje.AutoSize = True
        Me.Label_izvodjenje.Location = New System.Drawing.Point(11, 57)
        Me.Label_izvodjenje.Name = "Label_izvodjenje"
        Me.Label_izvodjenje.Size = New System.Drawing.Size(55, 13)
        Me.Label_izvodjenje.TabIndex = 4
        Me.Label_izvodjenje.Text = "Izvodjenje"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ComboBox_roletna)
        Me.GroupBox1.Controls.Add(Me.Label_roletna)
        Me.GroupBox1.Controls.Add(Me.ComboBox_serija_profila)
        Me.GroupBox1.Controls.Add(Me.Label_serija)
        Me.GroupBox1.Controls.Add(Me.ComboBox_izvodjenje)
        Me.GroupBox1.Controls.Add(Me.Label_izvodjenje)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(328, 155)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        '
        'ComboBox_roletna
        '
        Me.ComboBox_roletna.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_roletna.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_roletna.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_roletna.FormattingEnabled = True
        Me.ComboBox_roletna.Location = New System.Drawing.Point(14, 117)
        Me.ComboBox_roletna.Name = "ComboBox_roletna"
        Me.ComboBox_roletna.Size = New System.Drawing.Size(301, 21)
        Me.ComboBox_roletna.Sorted = True
        Me.ComboBox_roletna.TabIndex = 7
        '
        'Label_roletna
        '
        Me.Label_roletna.AutoSize = True
        Me.Label_roletna.Location = New System.Drawing.Point(12, 101)
        Me.Label_roletna.Name = "Label_roletna"
        Me.Label_roletna.Size = New System.Drawing.Size(100, 13)
        Me.Label_roletna.TabIndex = 6
        Me.Label_roletna.Text = "Konstrukcija roletne"
        '
        'konverzija_roletne
        '
        Me.AcceptButton = Me.XBtn_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.XBt_Cancel
        Me.ClientSize = New System.Drawing.Size(487, 388)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox_sistemi)
        Me.Controls.Add(Me.XBt_Cancel)
        Me.Controls.Add(Me.XBtn_OK)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "konverzija_roletne"
        Me.ShowInTaskbar = False
        Me.Text = "Konverzija roletni"
        Me.GroupBox_sistemi.ResumeLayout(False)
        Me.GroupBox_sistemi.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XBtn_OK As OPP3CustomControls.xButton
    Friend WithEvents XBt_Cancel As OPP3CustomControls.xButton
    Friend WithEvents Label_serija As System.Windows.Forms.Label
    Friend WithEvents ComboBox_serija_profila As OPP3CustomControls.xComboBox
    Friend WithEvents GroupBox_sistemi As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_izvodjenje As OPP3CustomControls.xComboBox
    Friend WithEvents Label_izvodjenje As System.Windows.Forms.Label
    Friend WithEvents ComboBox_gurtna As OPP3CustomControls.xComboBox
    Friend WithEvents Label_gurtna As System.Windows.Forms.Label
    Friend WithEvents ComboBox_motor As OPP3CustomControls.xComboBox
    Friend WithEvents Label_motor As System.Windows.Forms.Label
    Friend WithEvents ComboBox_kurbla As OPP3CustomControls.xComboBox
    Friend WithEvents Label_kurbla As System.Windows.Forms.Label
    Friend WithEvents ComboBox_komarnik As OPP3CustomControls.xComboBox
    Friend WithEvents Label_komarnik As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_roletna As OPP3CustomControls.xComboBox
    Friend WithEvents Label_roletna As System.Windows.Forms.Label
End Class
