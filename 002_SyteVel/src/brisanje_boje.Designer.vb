<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class brisanje_boje
    Inherits LocalizedForm

	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Obavezno za Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents lst_grp_ok As OPP3CustomControls.xListBox
    Public WithEvents lst_roletne As OPP3CustomControls.xListBox
    Public WithEvents lst_stakla As OPP3CustomControls.xListBox
    Public WithEvents lst_krila As OPP3CustomControls.xListBox
    Public WithEvents lst_ramovi As OPP3CustomControls.xListBox
    Public WithEvents lst_grp_prof As OPP3CustomControls.xListBox
    Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents btn_obrisi As OPP3CustomControls.xButton
    Public WithEvents btn_odustani As OPP3CustomControls.xButton
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.lst_grp_ok = New OPP3CustomControls.xListBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.lst_roletne = New OPP3CustomControls.xListBox
        Me.lst_stakla = New OPP3CustomControls.xListBox
        Me.lst_krila = New OPP3CustomControls.xListBox
        Me.lst_ramovi = New OPP3CustomControls.xListBox
        Me.lst_grp_prof = New OPP3CustomControls.xListBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btn_obrisi = New OPP3CustomControls.xButton()
        Me.btn_odustani = New OPP3CustomControls.xButton()
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lst_grp_ok
        '
        Me.lst_grp_ok.BackColor = System.Drawing.Color.White
        Me.lst_grp_ok.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_grp_ok.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_grp_ok.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lst_grp_ok.ItemHeight = 14
        Me.lst_grp_ok.Location = New System.Drawing.Point(24, 312)
        Me.lst_grp_ok.Name = "lst_grp_ok"
        Me.lst_grp_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_grp_ok.Size = New System.Drawing.Size(169, 116)
        Me.lst_grp_ok.TabIndex = 8
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.lst_roletne)
        Me.Frame1.Controls.Add(Me.lst_stakla)
        Me.Frame1.Controls.Add(Me.lst_krila)
        Me.Frame1.Controls.Add(Me.lst_ramovi)
        Me.Frame1.Controls.Add(Me.lst_grp_prof)
        Me.Frame1.Controls.Add(Me.Label8)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(793, 257)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Boja je definisana za sledece serije profila"
        '
        'lst_roletne
        '
        Me.lst_roletne.BackColor = System.Drawing.Color.White
        Me.lst_roletne.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_roletne.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_roletne.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lst_roletne.ItemHeight = 14
        Me.lst_roletne.Location = New System.Drawing.Point(640, 40)
        Me.lst_roletne.Name = "lst_roletne"
        Me.lst_roletne.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_roletne.Size = New System.Drawing.Size(137, 200)
        Me.lst_roletne.TabIndex = 16
        '
        'lst_stakla
        '
        Me.lst_stakla.BackColor = System.Drawing.Color.White
        Me.lst_stakla.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_stakla.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_stakla.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lst_stakla.ItemHeight = 14
        Me.lst_stakla.Location = New System.Drawing.Point(496, 40)
        Me.lst_stakla.Name = "lst_stakla"
        Me.lst_stakla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_stakla.Size = New System.Drawing.Size(137, 200)
        Me.lst_stakla.TabIndex = 15
        '
        'lst_krila
        '
        Me.lst_krila.BackColor = System.Drawing.Color.White
        Me.lst_krila.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_krila.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_krila.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lst_krila.ItemHeight = 14
        Me.lst_krila.Location = New System.Drawing.Point(352, 40)
        Me.lst_krila.Name = "lst_krila"
        Me.lst_krila.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_krila.Size = New System.Drawing.Size(137, 200)
        Me.lst_krila.TabIndex = 14
        '
        'lst_ramovi
        '
        Me.lst_ramovi.BackColor = System.Drawing.Color.White
        Me.lst_ramovi.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_ramovi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_ramovi.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lst_ramovi.ItemHeight = 14
        Me.lst_ramovi.Location = New System.Drawing.Point(208, 40)
        Me.lst_ramovi.Name = "lst_ramovi"
        Me.lst_ramovi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_ramovi.Size = New System.Drawing.Size(137, 200)
        Me.lst_ramovi.TabIndex = 13
        '
        'lst_grp_prof
        '
        Me.lst_grp_prof.BackColor = System.Drawing.Color.White
        Me.lst_grp_prof.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_grp_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_grp_prof.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lst_grp_prof.ItemHeight = 14
        Me.lst_grp_prof.Location = New System.Drawing.Point(16, 40)
        Me.lst_grp_prof.Name = "lst_grp_prof"
        Me.lst_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_grp_prof.Size = New System.Drawing.Size(169, 200)
        Me.lst_grp_prof.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(640, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(136, 16)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Konstrukcije roletni"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(496, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(136, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Konstrukcije stakla"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(352, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(136, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Konstrukcije krila"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(208, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(136, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Konstrukcije rama"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(160, 17)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Serije profila"
        '
        'btn_obrisi
        '
        Me.btn_obrisi.BackColor = System.Drawing.SystemColors.Control
        Me.btn_obrisi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_obrisi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_obrisi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_obrisi.Location = New System.Drawing.Point(680, 400)
        Me.btn_obrisi.Name = "btn_obrisi"
        Me.btn_obrisi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_obrisi.Size = New System.Drawing.Size(121, 33)
        Me.btn_obrisi.TabIndex = 1
        Me.btn_obrisi.Text = "Obrisi boju"
        Me.btn_obrisi.UseVisualStyleBackColor = False
        '
        'btn_odustani
        '
        Me.btn_odustani.BackColor = System.Drawing.SystemColors.Control
        Me.btn_odustani.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_odustani.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_odustani.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_odustani.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_odustani.Location = New System.Drawing.Point(560, 400)
        Me.btn_odustani.Name = "btn_odustani"
        Me.btn_odustani.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_odustani.Size = New System.Drawing.Size(113, 33)
        Me.btn_odustani.TabIndex = 0
        Me.btn_odustani.Text = "Odustani"
        Me.btn_odustani.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(352, 344)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(456, 32)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Pojedinacni delovi navedenih serija okova vise nece biti dostupni u ovoj boji."
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(352, 312)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(457, 24)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Sve prikazane konstrukcije vise nece biti dostupne u izvodjenjima koja sadrze boju" & _
            " za brisanje."
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(24, 280)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(168, 33)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Boja definisana za sledece grupe okova"
        '
        'brisanje_boje
        '
        Me.AcceptButton = Me.btn_obrisi
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btn_odustani
        Me.ClientSize = New System.Drawing.Size(827, 445)
        Me.ControlBox = False
        Me.Controls.Add(Me.lst_grp_ok)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.btn_obrisi)
        Me.Controls.Add(Me.btn_odustani)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "brisanje_boje"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Brisanje boje"
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
