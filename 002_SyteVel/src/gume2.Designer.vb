<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class gume2
	Inherits LocalizedForm
    
    'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
        MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents btn_zatvori As OPP3CustomControls.xButton
    Public WithEvents btn_obrisi As OPP3CustomControls.xButton
    Public WithEvents lst_boje As OPP3CustomControls.xListBox
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents cmb_boja As OPP3CustomControls.xComboBox
    Public WithEvents cmb_grp_prof As OPP3CustomControls.xComboBox
    Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_fileDialog As OPP3CustomControls.xButton
	Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txt_putanjaSlike As OPP3CustomControls.xTextBox
    Public WithEvents btn_dodaj As OPP3CustomControls.xButton
    Public WithEvents btnOdustani As OPP3CustomControls.xButton
	Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.btn_zatvori = New OPP3CustomControls.xButton()
		Me.Frame2 = New System.Windows.Forms.GroupBox()
		Me.btn_dodaj = New OPP3CustomControls.xButton()
		Me.btn_obrisi = New OPP3CustomControls.xButton()
		Me.lst_boje = New OPP3CustomControls.xListBox()
		Me.cmb_boja = New OPP3CustomControls.xComboBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Frame1 = New System.Windows.Forms.GroupBox()
		Me.btn_fileDialog = New OPP3CustomControls.xButton()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.txt_putanjaSlike = New OPP3CustomControls.xTextBox()
		Me.cmb_grp_prof = New OPP3CustomControls.xComboBox()
		Me.txt_naziv = New OPP3CustomControls.xTextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
		Me.btnOdustani = New OPP3CustomControls.xButton()
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		'
		'btn_zatvori
		'
		Me.btn_zatvori.BackColor = System.Drawing.SystemColors.Control
		Me.btn_zatvori.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_zatvori.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_zatvori.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_zatvori.Location = New System.Drawing.Point(565, 12)
		Me.btn_zatvori.Name = "btn_zatvori"
		Me.btn_zatvori.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_zatvori.Size = New System.Drawing.Size(132, 33)
		Me.btn_zatvori.TabIndex = 9
		Me.btn_zatvori.Text = "Unesi podatke"
		Me.btn_zatvori.UseVisualStyleBackColor = False
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.btn_dodaj)
		Me.Frame2.Controls.Add(Me.btn_obrisi)
		Me.Frame2.Controls.Add(Me.lst_boje)
		Me.Frame2.Controls.Add(Me.cmb_boja)
		Me.Frame2.Controls.Add(Me.Label3)
		Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(299, 8)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(250, 358)
		Me.Frame2.TabIndex = 10
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Definisane boje"
		'
		'btn_dodaj
		'
		Me.btn_dodaj.BackColor = System.Drawing.SystemColors.Control
		Me.btn_dodaj.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_dodaj.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_dodaj.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_dodaj.Location = New System.Drawing.Point(16, 68)
		Me.btn_dodaj.Name = "btn_dodaj"
		Me.btn_dodaj.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_dodaj.Size = New System.Drawing.Size(219, 24)
		Me.btn_dodaj.TabIndex = 12
		Me.btn_dodaj.Text = "Unesi u ovoj boji"
		Me.btn_dodaj.UseVisualStyleBackColor = False
		'
		'btn_obrisi
		'
		Me.btn_obrisi.BackColor = System.Drawing.SystemColors.Control
		Me.btn_obrisi.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_obrisi.Enabled = False
		Me.btn_obrisi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_obrisi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_obrisi.Location = New System.Drawing.Point(16, 318)
		Me.btn_obrisi.Name = "btn_obrisi"
		Me.btn_obrisi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_obrisi.Size = New System.Drawing.Size(219, 24)
		Me.btn_obrisi.TabIndex = 8
		Me.btn_obrisi.Text = "Obrisi u ovoj boji"
		Me.btn_obrisi.UseVisualStyleBackColor = False
		'
		'lst_boje
		'
		Me.lst_boje.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.lst_boje.Cursor = System.Windows.Forms.Cursors.Default
		Me.lst_boje.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lst_boje.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lst_boje.ItemHeight = 14
		Me.lst_boje.Location = New System.Drawing.Point(16, 98)
		Me.lst_boje.MandatoryState = 1
		Me.lst_boje.Name = "lst_boje"
		Me.lst_boje.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lst_boje.Size = New System.Drawing.Size(219, 214)
		Me.lst_boje.TabIndex = 7
		'
		'cmb_boja
		'
		Me.cmb_boja.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_boja.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_boja.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_boja.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_boja.ForeColor = System.Drawing.Color.Black
		Me.cmb_boja.Location = New System.Drawing.Point(16, 40)
		Me.cmb_boja.Name = "cmb_boja"
		Me.cmb_boja.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_boja.Size = New System.Drawing.Size(220, 22)
		Me.cmb_boja.Sorted = True
		Me.cmb_boja.TabIndex = 3
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(16, 21)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(220, 16)
		Me.Label3.TabIndex = 5
		Me.Label3.Text = "Boja gume"
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.btn_fileDialog)
		Me.Frame1.Controls.Add(Me.Label10)
		Me.Frame1.Controls.Add(Me.txt_putanjaSlike)
		Me.Frame1.Controls.Add(Me.cmb_grp_prof)
		Me.Frame1.Controls.Add(Me.txt_naziv)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 8)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(281, 358)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Osnovni podaci"
		'
		'btn_fileDialog
		'
		Me.btn_fileDialog.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_fileDialog.Location = New System.Drawing.Point(232, 318)
		Me.btn_fileDialog.Name = "btn_fileDialog"
		Me.btn_fileDialog.Size = New System.Drawing.Size(32, 24)
		Me.btn_fileDialog.TabIndex = 5
		Me.btn_fileDialog.Text = ".."
		'
		'Label10
		'
		Me.Label10.Location = New System.Drawing.Point(16, 299)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(248, 16)
		Me.Label10.TabIndex = 49
		Me.Label10.Text = "Putanja fajla sa slikom profila"
		'
		'txt_putanjaSlike
		'
		Me.txt_putanjaSlike.BackColor = System.Drawing.Color.White
		Me.txt_putanjaSlike.ForeColor = System.Drawing.Color.Black
		Me.txt_putanjaSlike.Location = New System.Drawing.Point(16, 320)
		Me.txt_putanjaSlike.Name = "txt_putanjaSlike"
		Me.txt_putanjaSlike.Size = New System.Drawing.Size(210, 20)
		Me.txt_putanjaSlike.TabIndex = 4
		'
		'cmb_grp_prof
		'
		Me.cmb_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_grp_prof.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_grp_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_grp_prof.ForeColor = System.Drawing.Color.Black
		Me.cmb_grp_prof.Location = New System.Drawing.Point(16, 82)
		Me.cmb_grp_prof.Name = "cmb_grp_prof"
		Me.cmb_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_grp_prof.Size = New System.Drawing.Size(248, 22)
		Me.cmb_grp_prof.Sorted = True
		Me.cmb_grp_prof.TabIndex = 2
		'
		'txt_naziv
		'
		Me.txt_naziv.AcceptsReturn = True
		Me.txt_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.txt_naziv.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_naziv.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_naziv.ForeColor = System.Drawing.Color.Black
		Me.txt_naziv.Location = New System.Drawing.Point(16, 40)
		Me.txt_naziv.Mandatory = True
		Me.txt_naziv.MaxLength = 0
		Me.txt_naziv.Name = "txt_naziv"
		Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_naziv.Size = New System.Drawing.Size(248, 20)
		Me.txt_naziv.TabIndex = 1
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(16, 63)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(248, 16)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = "Serija profila"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(13, 21)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(251, 16)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Naziv/sifra gume"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'btnOdustani
		'
		Me.btnOdustani.BackColor = System.Drawing.SystemColors.Control
		Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnOdustani.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnOdustani.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnOdustani.Location = New System.Drawing.Point(565, 51)
		Me.btnOdustani.Name = "btnOdustani"
		Me.btnOdustani.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnOdustani.Size = New System.Drawing.Size(132, 25)
		Me.btnOdustani.TabIndex = 11
		Me.btnOdustani.Text = "Odustani"
		Me.btnOdustani.UseVisualStyleBackColor = False
		'
		'gume2
		'
		Me.AcceptButton = Me.btn_zatvori
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(709, 375)
		Me.ControlBox = False
		Me.Controls.Add(Me.btnOdustani)
		Me.Controls.Add(Me.btn_zatvori)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "gume2"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Gume"
		Me.Frame2.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
End Class
