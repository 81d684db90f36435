<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class konverzija_sistema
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
		Me.XBtn_OK = New OPP3CustomControls.xButton
		Me.XBt_Cancel = New OPP3CustomControls.xButton
		Me.Label_serija = New System.Windows.Forms.Label
		Me.ComboBox_serija_profila = New OPP3CustomControls.xComboBox
		Me.GroupBox_sistemi = New System.Windows.Forms.GroupBox
		Me.ComboBox_staklo_fix = New OPP3CustomControls.xComboBox
		Me.Label_staklo_fix = New System.Windows.Forms.Label
		Me.ComboBox_kriloV = New OPP3CustomControls.xComboBox
		Me.Label_kriloV = New System.Windows.Forms.Label
		Me.ComboBox_ramV = New OPP3CustomControls.xComboBox
		Me.Label_ramV = New System.Windows.Forms.Label
		Me.ComboBox_staklo = New OPP3CustomControls.xComboBox
		Me.Label_staklo = New System.Windows.Forms.Label
		Me.ComboBox_krilo = New OPP3CustomControls.xComboBox
		Me.Label_krilo = New System.Windows.Forms.Label
		Me.ComboBox_ram = New OPP3CustomControls.xComboBox
		Me.Label_ram = New System.Windows.Forms.Label
		Me.ComboBox_izvodjenje = New OPP3CustomControls.xComboBox
		Me.Label_izvodjenje = New System.Windows.Forms.Label
		Me.ComboBox_adapter_ram = New OPP3CustomControls.xComboBox
		Me.Label_adapter_ram = New System.Windows.Forms.Label
		Me.GroupBox_profili = New System.Windows.Forms.GroupBox
		Me.Label_precka_stakla = New System.Windows.Forms.Label
		Me.ComboBox_precka_stakla = New OPP3CustomControls.xComboBox
		Me.Label_precka_krila = New System.Windows.Forms.Label
		Me.ComboBox_precka_krila = New OPP3CustomControls.xComboBox
		Me.Label_spojnica = New System.Windows.Forms.Label
		Me.Label_produzetak = New System.Windows.Forms.Label
		Me.ComboBox_spojnica = New OPP3CustomControls.xComboBox
		Me.ComboBox_produzetak = New OPP3CustomControls.xComboBox
		Me.Label_adapter_krilo = New System.Windows.Forms.Label
		Me.ComboBox_adapter_krilo = New OPP3CustomControls.xComboBox
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.GroupBox_sistemi.SuspendLayout()
		Me.GroupBox_profili.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'XBtn_OK
		'
		Me.XBtn_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.XBtn_OK.Location = New System.Drawing.Point(724, 15)
		Me.XBtn_OK.Name = "XBtn_OK"
		Me.XBtn_OK.Size = New System.Drawing.Size(123, 37)
		Me.XBtn_OK.TabIndex = 15
		Me.XBtn_OK.Text = "OK"
		Me.XBtn_OK.UseVisualStyleBackColor = True
		'
		'XBt_Cancel
		'
		Me.XBt_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.XBt_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.XBt_Cancel.Location = New System.Drawing.Point(724, 57)
		Me.XBt_Cancel.Name = "XBt_Cancel"
		Me.XBt_Cancel.Size = New System.Drawing.Size(123, 23)
		Me.XBt_Cancel.TabIndex = 16
		Me.XBt_Cancel.Text = "Odustani"
		Me.XBt_Cancel.UseVisualStyleBackColor = True
		'
		'Label_serija
		'
		Me.Label_serija.AutoSize = True
		Me.Label_serija.Location = New System.Drawing.Point(9, 16)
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
		Me.ComboBox_serija_profila.Location = New System.Drawing.Point(12, 33)
		Me.ComboBox_serija_profila.Name = "ComboBox_serija_profila"
		Me.ComboBox_serija_profila.Size = New System.Drawing.Size(321, 21)
		Me.ComboBox_serija_profila.Sorted = True
		Me.ComboBox_serija_profila.TabIndex = 1
		'
		'GroupBox_sistemi
		'
		Me.GroupBox_sistemi.Controls.Add(Me.ComboBox_staklo_fix)
		Me.GroupBox_sistemi.Controls.Add(Me.Label_staklo_fix)
		Me.GroupBox_sistemi.Controls.Add(Me.ComboBox_kriloV)
		Me.GroupBox_sistemi.Controls.Add(Me.Label_kriloV)
		Me.GroupBox_sistemi.Controls.Add(Me.ComboBox_ramV)
		Me.GroupBox_sistemi.Controls.Add(Me.Label_ramV)
		Me.GroupBox_sistemi.Controls.Add(Me.ComboBox_staklo)
		Me.GroupBox_sistemi.Controls.Add(Me.Label_staklo)
		Me.GroupBox_sistemi.Controls.Add(Me.ComboBox_krilo)
		Me.GroupBox_sistemi.Controls.Add(Me.Label_krilo)
		Me.GroupBox_sistemi.Controls.Add(Me.ComboBox_ram)
		Me.GroupBox_sistemi.Controls.Add(Me.Label_ram)
		Me.GroupBox_sistemi.Location = New System.Drawing.Point(13, 85)
		Me.GroupBox_sistemi.Name = "GroupBox_sistemi"
		Me.GroupBox_sistemi.Size = New System.Drawing.Size(345, 293)
		Me.GroupBox_sistemi.TabIndex = 4
		Me.GroupBox_sistemi.TabStop = False
		Me.GroupBox_sistemi.Text = "Sistemi"
		'
		'ComboBox_staklo_fix
		'
		Me.ComboBox_staklo_fix.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.ComboBox_staklo_fix.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_staklo_fix.ForeColor = System.Drawing.Color.Black
		Me.ComboBox_staklo_fix.FormattingEnabled = True
		Me.ComboBox_staklo_fix.Location = New System.Drawing.Point(13, 168)
		Me.ComboBox_staklo_fix.Name = "ComboBox_staklo_fix"
		Me.ComboBox_staklo_fix.Size = New System.Drawing.Size(321, 21)
		Me.ComboBox_staklo_fix.Sorted = True
		Me.ComboBox_staklo_fix.TabIndex = 6
		'
		'Label_staklo_fix
		'
		Me.Label_staklo_fix.AutoSize = True
		Me.Label_staklo_fix.Location = New System.Drawing.Point(10, 151)
		Me.Label_staklo_fix.Name = "Label_staklo_fix"
		Me.Label_staklo_fix.Size = New System.Drawing.Size(123, 13)
		Me.Label_staklo_fix.TabIndex = 14
		Me.Label_staklo_fix.Text = "Konstrukcija stakla za fix"
		'
		'ComboBox_kriloV
		'
		Me.ComboBox_kriloV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.ComboBox_kriloV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_kriloV.ForeColor = System.Drawing.Color.Black
		Me.ComboBox_kriloV.FormattingEnabled = True
		Me.ComboBox_kriloV.Location = New System.Drawing.Point(13, 253)
		Me.ComboBox_kriloV.Name = "ComboBox_kriloV"
		Me.ComboBox_kriloV.Size = New System.Drawing.Size(321, 21)
		Me.ComboBox_kriloV.Sorted = True
		Me.ComboBox_kriloV.TabIndex = 8
		'
		'Label_kriloV
		'
		Me.Label_kriloV.AutoSize = True
		Me.Label_kriloV.Location = New System.Drawing.Point(10, 236)
		Me.Label_kriloV.Name = "Label_kriloV"
		Me.Label_kriloV.Size = New System.Drawing.Size(97, 13)
		Me.Label_kriloV.TabIndex = 12
		Me.Label_kriloV.Text = "Konstrukcija krila V"
		'
		'ComboBox_ramV
		'
		Me.ComboBox_ramV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.ComboBox_ramV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_ramV.ForeColor = System.Drawing.Color.Black
		Me.ComboBox_ramV.FormattingEnabled = True
		Me.ComboBox_ramV.Location = New System.Drawing.Point(13, 211)
		Me.ComboBox_ramV.Name = "ComboBox_ramV"
		Me.ComboBox_ramV.Size = New System.Drawing.Size(321, 21)
		Me.ComboBox_ramV.Sorted = True
		Me.ComboBox_ramV.TabIndex = 7
		'
		'Label_ramV
		'
		Me.Label_ramV.AutoSize = True
		Me.Label_ramV.Location = New System.Drawing.Point(10, 194)
		Me.Label_ramV.Name = "Label_ramV"
		Me.Label_ramV.Size = New System.Drawing.Size(101, 13)
		Me.Label_ramV.TabIndex = 12
		Me.Label_ramV.Text = "Konstrukcija rama V"
		'
		'ComboBox_staklo
		'
		Me.ComboBox_staklo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.ComboBox_staklo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_staklo.ForeColor = System.Drawing.Color.Black
		Me.ComboBox_staklo.FormattingEnabled = True
		Me.ComboBox_staklo.Location = New System.Drawing.Point(13, 124)
		Me.ComboBox_staklo.Name = "ComboBox_staklo"
		Me.ComboBox_staklo.Size = New System.Drawing.Size(321, 21)
		Me.ComboBox_staklo.Sorted = True
		Me.ComboBox_staklo.TabIndex = 5
		'
		'Label_staklo
		'
		Me.Label_staklo.AutoSize = True
		Me.Label_staklo.Location = New System.Drawing.Point(10, 107)
		Me.Label_staklo.Name = "Label_staklo"
		Me.Label_staklo.Size = New System.Drawing.Size(96, 13)
		Me.Label_staklo.TabIndex = 10
		Me.Label_staklo.Text = "Konstrukcija stakla"
		'
		'ComboBox_krilo
		'
		Me.ComboBox_krilo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.ComboBox_krilo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_krilo.ForeColor = System.Drawing.Color.Black
		Me.ComboBox_krilo.FormattingEnabled = True
		Me.ComboBox_krilo.Location = New System.Drawing.Point(13, 83)
		Me.ComboBox_krilo.Name = "ComboBox_krilo"
		Me.ComboBox_krilo.Size = New System.Drawing.Size(321, 21)
		Me.ComboBox_krilo.Sorted = True
		Me.ComboBox_krilo.TabIndex = 4
		'
		'Label_krilo
		'
		Me.Label_krilo.AutoSize = True
		Me.Label_krilo.Location = New System.Drawing.Point(10, 66)
		Me.Label_krilo.Name = "Label_krilo"
		Me.Label_krilo.Size = New System.Drawing.Size(87, 13)
		Me.Label_krilo.TabIndex = 8
		Me.Label_krilo.Text = "Konstrukcija krila"
		'
		'ComboBox_ram
		'
		Me.ComboBox_ram.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.ComboBox_ram.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_ram.ForeColor = System.Drawing.Color.Black
		Me.ComboBox_ram.FormattingEnabled = True
		Me.ComboBox_ram.Location = New System.Drawing.Point(13, 39)
		Me.ComboBox_ram.Name = "ComboBox_ram"
		Me.ComboBox_ram.Size = New System.Drawing.Size(321, 21)
		Me.ComboBox_ram.Sorted = True
		Me.ComboBox_ram.TabIndex = 3
		'
		'Label_ram
		'
		Me.Label_ram.AutoSize = True
		Me.Label_ram.Location = New System.Drawing.Point(10, 22)
		Me.Label_ram.Name = "Label_ram"
		Me.Label_ram.Size = New System.Drawing.Size(91, 13)
		Me.Label_ram.TabIndex = 6
		Me.Label_ram.Text = "Konstrukcija rama"
		'
		'ComboBox_izvodjenje
		'
		Me.ComboBox_izvodjenje.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.ComboBox_izvodjenje.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_izvodjenje.ForeColor = System.Drawing.Color.Black
		Me.ComboBox_izvodjenje.FormattingEnabled = True
		Me.ComboBox_izvodjenje.Location = New System.Drawing.Point(368, 33)
		Me.ComboBox_izvodjenje.Name = "ComboBox_izvodjenje"
		Me.ComboBox_izvodjenje.Size = New System.Drawing.Size(321, 21)
		Me.ComboBox_izvodjenje.Sorted = True
		Me.ComboBox_izvodjenje.TabIndex = 2
		'
		'Label_izvodjenje
		'
		Me.Label_izvodjenje.AutoSize = True
		Me.Label_izvodjenje.Location = New System.Drawing.Point(365, 16)
		Me.Label_izvodjenje.Name = "Label_izvodjenje"
		Me.Label_izvodjenje.Size = New System.Drawing.Size(55, 13)
		Me.Label_izvodjenje.TabIndex = 4
		Me.Label_izvodjenje.Text = "Izvodjenje"
		'
		'ComboBox_adapter_ram
		'
		Me.ComboBox_adapter_ram.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.ComboBox_adapter_ram.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_adapter_ram.ForeColor = System.Drawing.Color.Black
		Me.ComboBox_adapter_ram.FormattingEnabled = True
		Me.ComboBox_adapter_ram.Location = New System.Drawing.Point(13, 39)
		Me.ComboBox_adapter_ram.Name = "ComboBox_adapter_ram"
		Me.ComboBox_adapter_ram.Size = New System.Drawing.Size(321, 21)
		Me.ComboBox_adapter_ram.Sorted = True
		Me.ComboBox_adapter_ram.TabIndex = 9
		'
		'Label_adapter_ram
		'
		Me.Label_adapter_ram.AutoSize = True
		Me.Label_adapter_ram.Location = New System.Drawing.Point(10, 22)
		Me.Label_adapter_ram.Name = "Label_adapter_ram"
		Me.Label_adapter_ram.Size = New System.Drawing.Size(70, 13)
		Me.Label_adapter_ram.TabIndex = 14
		Me.Label_adapter_ram.Text = "Adapter rama"
		'
		'GroupBox_profili
		'
		Me.GroupBox_profili.Controls.Add(Me.Label_precka_stakla)
		Me.GroupBox_profili.Controls.Add(Me.ComboBox_precka_stakla)
		Me.GroupBox_profili.Controls.Add(Me.Label_precka_krila)
		Me.GroupBox_profili.Controls.Add(Me.ComboBox_precka_krila)
		Me.GroupBox_profili.Controls.Add(Me.Label_spojnica)
		Me.GroupBox_profili.Controls.Add(Me.Label_produzetak)
		Me.GroupBox_profili.Controls.Add(Me.ComboBox_spojnica)
		Me.GroupBox_profili.Controls.Add(Me.ComboBox_produzetak)
		Me.GroupBox_profili.Controls.Add(Me.Label_adapter_krilo)
		Me.GroupBox_profili.Controls.Add(Me.ComboBox_adapter_krilo)
		Me.GroupBox_profili.Controls.Add(Me.Label_adapter_ram)
		Me.GroupBox_profili.Controls.Add(Me.ComboBox_adapter_ram)
		Me.GroupBox_profili.Location = New System.Drawing.Point(368, 85)
		Me.GroupBox_profili.Name = "GroupBox_profili"
		Me.GroupBox_profili.Size = New System.Drawing.Size(345, 293)
		Me.GroupBox_profili.TabIndex = 16
		Me.GroupBox_profili.TabStop = False
		Me.GroupBox_profili.Text = "Profili"
		'
		'Label_precka_stakla
		'
		Me.Label_precka_stakla.AutoSize = True
		Me.Label_precka_stakla.Location = New System.Drawing.Point(10, 236)
		Me.Label_precka_stakla.Name = "Label_precka_stakla"
		Me.Label_precka_stakla.Size = New System.Drawing.Size(72, 13)
		Me.Label_precka_stakla.TabIndex = 22
		Me.Label_precka_stakla.Text = "Precka stakla"
		'
		'ComboBox_precka_stakla
		'
		Me.ComboBox_precka_stakla.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.ComboBox_precka_stakla.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_precka_stakla.ForeColor = System.Drawing.Color.Black
		Me.ComboBox_precka_stakla.FormattingEnabled = True
		Me.ComboBox_precka_stakla.Location = New System.Drawing.Point(13, 253)
		Me.ComboBox_precka_stakla.Name = "ComboBox_precka_stakla"
		Me.ComboBox_precka_stakla.Size = New System.Drawing.Size(321, 21)
		Me.ComboBox_precka_stakla.Sorted = True
		Me.ComboBox_precka_stakla.TabIndex = 14
		'
		'Label_precka_krila
		'
		Me.Label_precka_krila.AutoSize = True
		Me.Label_precka_krila.Location = New System.Drawing.Point(10, 194)
		Me.Label_precka_krila.Name = "Label_precka_krila"
		Me.Label_precka_krila.Size = New System.Drawing.Size(63, 13)
		Me.Label_precka_krila.TabIndex = 20
		Me.Label_precka_krila.Text = "Precka krila"
		'
		'ComboBox_precka_krila
		'
		Me.ComboBox_precka_krila.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.ComboBox_precka_krila.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_precka_krila.ForeColor = System.Drawing.Color.Black
		Me.ComboBox_precka_krila.FormattingEnabled = True
		Me.ComboBox_precka_krila.Location = New System.Drawing.Point(13, 211)
		Me.ComboBox_precka_krila.Name = "ComboBox_precka_krila"
		Me.ComboBox_precka_krila.Size = New System.Drawing.Size(321, 21)
		Me.ComboBox_precka_krila.Sorted = True
		Me.ComboBox_precka_krila.TabIndex = 13
		'
		'Label_spojnica
		'
		Me.Label_spojnica.AutoSize = True
		Me.Label_spojnica.Location = New System.Drawing.Point(10, 151)
		Me.Label_spojnica.Name = "Label_spojnica"
		Me.Label_spojnica.Size = New System.Drawing.Size(48, 13)
		Me.Label_spojnica.TabIndex = 18
		Me.Label_spojnica.Text = "Spojnica"
		'
		'Label_produzetak
		'
		Me.Label_produzetak.AutoSize = True
		Me.Label_produzetak.Location = New System.Drawing.Point(10, 110)
		Me.Label_produzetak.Name = "Label_produzetak"
		Me.Label_produzetak.Size = New System.Drawing.Size(61, 13)
		Me.Label_produzetak.TabIndex = 18
		Me.Label_produzetak.Text = "Produzetak"
		'
		'ComboBox_spojnica
		'
		Me.ComboBox_spojnica.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.ComboBox_spojnica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_spojnica.ForeColor = System.Drawing.Color.Black
		Me.ComboBox_spojnica.FormattingEnabled = True
		Me.ComboBox_spojnica.Location = New System.Drawing.Point(13, 168)
		Me.ComboBox_spojnica.Name = "ComboBox_spojnica"
		Me.ComboBox_spojnica.Size = New System.Drawing.Size(321, 21)
		Me.ComboBox_spojnica.Sorted = True
		Me.ComboBox_spojnica.TabIndex = 12
		'
		'ComboBox_produzetak
		'
		Me.ComboBox_produzetak.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.ComboBox_produzetak.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_produzetak.ForeColor = System.Drawing.Color.Black
		Me.ComboBox_produzetak.FormattingEnabled = True
		Me.ComboBox_produzetak.Location = New System.Drawing.Point(13, 127)
		Me.ComboBox_produzetak.Name = "ComboBox_produzetak"
		Me.ComboBox_produzetak.Size = New System.Drawing.Size(321, 21)
		Me.ComboBox_produzetak.Sorted = True
		Me.ComboBox_produzetak.TabIndex = 11
		'
		'Label_adapter_krilo
		'
		Me.Label_adapter_krilo.AutoSize = True
		Me.Label_adapter_krilo.Location = New System.Drawing.Point(10, 66)
		Me.Label_adapter_krilo.Name = "Label_adapter_krilo"
		Me.Label_adapter_krilo.Size = New System.Drawing.Size(66, 13)
		Me.Label_adapter_krilo.TabIndex = 16
		Me.Label_adapter_krilo.Text = "Adapter krila"
		'
		'ComboBox_adapter_krilo
		'
		Me.ComboBox_adapter_krilo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.ComboBox_adapter_krilo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_adapter_krilo.ForeColor = System.Drawing.Color.Black
		Me.ComboBox_adapter_krilo.FormattingEnabled = True
		Me.ComboBox_adapter_krilo.Location = New System.Drawing.Point(13, 83)
		Me.ComboBox_adapter_krilo.Name = "ComboBox_adapter_krilo"
		Me.ComboBox_adapter_krilo.Size = New System.Drawing.Size(321, 21)
		Me.ComboBox_adapter_krilo.Sorted = True
		Me.ComboBox_adapter_krilo.TabIndex = 10
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.ComboBox_serija_profila)
		Me.GroupBox1.Controls.Add(Me.Label_serija)
		Me.GroupBox1.Controls.Add(Me.ComboBox_izvodjenje)
		Me.GroupBox1.Controls.Add(Me.Label_izvodjenje)
		Me.GroupBox1.Location = New System.Drawing.Point(13, 10)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(700, 69)
		Me.GroupBox1.TabIndex = 17
		Me.GroupBox1.TabStop = False
		'
		'konverzija_sistema
		'
		Me.AcceptButton = Me.XBtn_OK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.XBt_Cancel
		Me.ClientSize = New System.Drawing.Size(857, 390)
		Me.ControlBox = False
		Me.Controls.Add(Me.GroupBox_profili)
		Me.Controls.Add(Me.GroupBox_sistemi)
		Me.Controls.Add(Me.XBt_Cancel)
		Me.Controls.Add(Me.XBtn_OK)
		Me.Controls.Add(Me.GroupBox1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Name = "konverzija_sistema"
		Me.ShowInTaskbar = False
		Me.Text = "Konverzija sistema"
		Me.GroupBox_sistemi.ResumeLayout(False)
		Me.GroupBox_sistemi.PerformLayout()
		Me.GroupBox_profili.ResumeLayout(False)
		Me.GroupBox_profili.PerformLayout()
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
	Friend WithEvents ComboBox_staklo As OPP3CustomControls.xComboBox
	Friend WithEvents Label_staklo As System.Windows.Forms.Label
	Friend WithEvents ComboBox_krilo As OPP3CustomControls.xComboBox
	Friend WithEvents Label_krilo As System.Windows.Forms.Label
	Friend WithEvents ComboBox_ram As OPP3CustomControls.xComboBox
	Friend WithEvents Label_ram As System.Windows.Forms.Label
	Friend WithEvents ComboBox_kriloV As OPP3CustomControls.xComboBox
	Friend WithEvents Label_kriloV As System.Windows.Forms.Label
	Friend WithEvents ComboBox_ramV As OPP3CustomControls.xComboBox
	Friend WithEvents Label_ramV As System.Windows.Forms.Label
	Friend WithEvents ComboBox_adapter_ram As OPP3CustomControls.xComboBox
	Friend WithEvents Label_adapter_ram As System.Windows.Forms.Label
	Friend WithEvents GroupBox_profili As System.Windows.Forms.GroupBox
	Friend WithEvents Label_precka_stakla As System.Windows.Forms.Label
	Friend WithEvents ComboBox_precka_stakla As OPP3CustomControls.xComboBox
	Friend WithEvents Label_precka_krila As System.Windows.Forms.Label
	Friend WithEvents ComboBox_precka_krila As OPP3CustomControls.xComboBox
	Friend WithEvents Label_spojnica As System.Windows.Forms.Label
	Friend WithEvents Label_produzetak As System.Windows.Forms.Label
	Friend WithEvents ComboBox_spojnica As OPP3CustomControls.xComboBox
	Friend WithEvents ComboBox_produzetak As OPP3CustomControls.xComboBox
	Friend WithEvents Label_adapter_krilo As System.Windows.Forms.Label
	Friend WithEvents ComboBox_adapter_krilo As OPP3CustomControls.xComboBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents ComboBox_staklo_fix As OPP3CustomControls.xComboBox
	Friend WithEvents Label_staklo_fix As System.Windows.Forms.Label
End Class
