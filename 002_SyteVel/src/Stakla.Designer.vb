Partial Class Stakla
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmb_zatvori As OPP3CustomControls.xButton
	Public WithEvents btn_promeni As OPP3CustomControls.xButton
	Public WithEvents txt_cena As OPP3CustomControls.xTextBox
	Public WithEvents txt_debljina As OPP3CustomControls.xTextBox
	Public WithEvents txt_naziv_stakla As OPP3CustomControls.xTextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Stakla))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmb_zatvori = New OPP3CustomControls.xButton
        Me.btn_promeni = New OPP3CustomControls.xButton
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.XRadioButton_ispuna = New OPP3CustomControls.xRadioButton
        Me.txt_cena = New OPP3CustomControls.xTextBox
        Me.XRadioButton_staklo = New OPP3CustomControls.xRadioButton
        Me.txt_debljina = New OPP3CustomControls.xTextBox
        Me.txt_naziv_stakla = New OPP3CustomControls.xTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.chk_ispuna = New OPP3CustomControls.xCheckBox
        Me.frm_bitmap = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btn_open_dijalog = New OPP3CustomControls.xButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.txt_putanja = New OPP3CustomControls.xTextBox
        Me.frm_prikaz = New System.Windows.Forms.GroupBox
        Me.opt_stretch = New OPP3CustomControls.xRadioButton
        Me.opt_tile = New OPP3CustomControls.xRadioButton
        Me.opt_center = New OPP3CustomControls.xRadioButton
        Me.frm_dimenzije = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txt_visina = New OPP3CustomControls.xTextBox
        Me.txt_sirina = New OPP3CustomControls.xTextBox
        Me.opt_komadni_obracun = New OPP3CustomControls.xRadioButton
        Me.opt_obican_obracun = New OPP3CustomControls.xRadioButton
        Me.CommonDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Frame1.SuspendLayout()
        Me.frm_bitmap.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frm_prikaz.SuspendLayout()
        Me.frm_dimenzije.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmb_zatvori
        '
        Me.cmb_zatvori.BackColor = System.Drawing.SystemColors.Control
        Me.cmb_zatvori.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_zatvori.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_zatvori.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmb_zatvori.Location = New System.Drawing.Point(365, 53)
        Me.cmb_zatvori.Name = "cmb_zatvori"
        Me.cmb_zatvori.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_zatvori.Size = New System.Drawing.Size(136, 25)
        Me.cmb_zatvori.TabIndex = 28
        Me.cmb_zatvori.Text = "Odustani / Zatvori"
        Me.cmb_zatvori.UseVisualStyleBackColor = False
        '
        'btn_promeni
        '
        Me.btn_promeni.BackColor = System.Drawing.SystemColors.Control
        Me.btn_promeni.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_promeni.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_promeni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_promeni.Location = New System.Drawing.Point(365, 13)
        Me.btn_promeni.Name = "btn_promeni"
        Me.btn_promeni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_promeni.Size = New System.Drawing.Size(136, 33)
        Me.btn_promeni.TabIndex = 27
        Me.btn_promeni.Text = "Promeni podatke"
        Me.btn_promeni.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.XRadioButton_ispuna)
        Me.Frame1.Controls.Add(Me.txt_cena)
        Me.Frame1.Controls.Add(Me.XRadioButton_staklo)
        Me.Frame1.Controls.Add(Me.txt_debljina)
        Me.Frame1.Controls.Add(Me.txt_naziv_stakla)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(338, 134)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Podaci o staklu"
        '
        'XRadioButton_ispuna
        '
        Me.XRadioButton_ispuna.AutoSize = True
        Me.XRadioButton_ispuna.Location = New System.Drawing.Point(139, 106)
        Me.XRadioButton_ispuna.Name = "XRadioButton_ispuna"
        Me.XRadioButton_ispuna.Size = New System.Drawing.Size(57, 18)
        Me.XRadioButton_ispuna.TabIndex = 8
        Me.XRadioButton_ispuna.Text = "Ispuna"
        Me.XRadioButton_ispuna.UseVisualStyleBackColor = True
        '
        'txt_cena
        '
        Me.txt_cena.AcceptsReturn = True
        Me.txt_cena.BackColor = System.Drawing.Color.White
        Me.txt_cena.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_cena.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_cena.ForeColor = System.Drawing.Color.Black
        Me.txt_cena.Location = New System.Drawing.Point(245, 42)
        Me.txt_cena.MaxLength = 0
        Me.txt_cena.Name = "txt_cena"
        Me.txt_cena.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_cena.Size = New System.Drawing.Size(75, 20)
        Me.txt_cena.TabIndex = 4
        Me.txt_cena.Text = "0"
        Me.txt_cena.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txt_cena.Visible = False
        '
        'XRadioButton_staklo
        '
        Me.XRadioButton_staklo.AutoSize = True
        Me.XRadioButton_staklo.Checked = True
        Me.XRadioButton_staklo.Location = New System.Drawing.Point(139, 82)
        Me.XRadioButton_staklo.Name = "XRadioButton_staklo"
        Me.XRadioButton_staklo.Size = New System.Drawing.Size(54, 18)
        Me.XRadioButton_staklo.TabIndex = 7
        Me.XRadioButton_staklo.TabStop = True
        Me.XRadioButton_staklo.Text = "Staklo"
        Me.XRadioButton_staklo.UseVisualStyleBackColor = True
        '
        'txt_debljina
        '
        Me.txt_debljina.AcceptsReturn = True
        Me.txt_debljina.BackColor = System.Drawing.Color.White
        Me.txt_debljina.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_debljina.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_debljina.ForeColor = System.Drawing.Color.Black
        Me.txt_debljina.Location = New System.Drawing.Point(16, 82)
        Me.txt_debljina.MaxLength = 0
        Me.txt_debljina.Name = "txt_debljina"
        Me.txt_debljina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_debljina.Size = New System.Drawing.Size(78, 20)
        Me.txt_debljina.TabIndex = 6
        Me.txt_debljina.Text = "0"
        Me.txt_debljina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_naziv_stakla
        '
        Me.txt_naziv_stakla.AcceptsReturn = True
        Me.txt_naziv_stakla.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_naziv_stakla.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_naziv_stakla.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_naziv_stakla.ForeColor = System.Drawing.Color.Black
        Me.txt_naziv_stakla.Location = New System.Drawing.Point(16, 42)
        Me.txt_naziv_stakla.Mandatory = True
        Me.txt_naziv_stakla.MaxLength = 0
        Me.txt_naziv_stakla.Name = "txt_naziv_stakla"
        Me.txt_naziv_stakla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_naziv_stakla.Size = New System.Drawing.Size(216, 20)
        Me.txt_naziv_stakla.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(242, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(72, 17)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Cena"
        Me.Label3.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(64, 17)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Debljina"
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
        Me.Label1.Size = New System.Drawing.Size(104, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Naziv Stakla"
        '
        'chk_ispuna
        '
        Me.chk_ispuna.Location = New System.Drawing.Point(24, 148)
        Me.chk_ispuna.Name = "chk_ispuna"
        Me.chk_ispuna.Size = New System.Drawing.Size(322, 24)
        Me.chk_ispuna.TabIndex = 9
        Me.chk_ispuna.Text = "Definicija slike ispune"
        '
        'frm_bitmap
        '
        Me.frm_bitmap.Controls.Add(Me.PictureBox1)
        Me.frm_bitmap.Controls.Add(Me.btn_open_dijalog)
        Me.frm_bitmap.Controls.Add(Me.Label6)
        Me.frm_bitmap.Controls.Add(Me.txt_putanja)
        Me.frm_bitmap.Location = New System.Drawing.Point(8, 179)
        Me.frm_bitmap.Name = "frm_bitmap"
        Me.frm_bitmap.Size = New System.Drawing.Size(338, 192)
        Me.frm_bitmap.TabIndex = 10
        Me.frm_bitmap.TabStop = False
        Me.frm_bitmap.Text = "Podaci o bitmapi ispune"
        Me.frm_bitmap.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(16, 82)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(135, 95)
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'btn_open_dijalog
        '
        Me.btn_open_dijalog.Location = New System.Drawing.Point(288, 31)
        Me.btn_open_dijalog.Name = "btn_open_dijalog"
        Me.btn_open_dijalog.Size = New System.Drawing.Size(32, 20)
        Me.btn_open_dijalog.TabIndex = 13
        Me.btn_open_dijalog.Text = "..."
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 61)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(177, 23)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Pregled bitmape"
        Me.Label6.Visible = False
        '
        'txt_putanja
        '
        Me.txt_putanja.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_putanja.ForeColor = System.Drawing.Color.Black
        Me.txt_putanja.Location = New System.Drawing.Point(16, 31)
        Me.txt_putanja.Mandatory = True
        Me.txt_putanja.Name = "txt_putanja"
        Me.txt_putanja.ReadOnly = True
        Me.txt_putanja.Size = New System.Drawing.Size(266, 20)
        Me.txt_putanja.TabIndex = 12
        '
        'frm_prikaz
        '
        Me.frm_prikaz.Controls.Add(Me.opt_stretch)
        Me.frm_prikaz.Controls.Add(Me.opt_tile)
        Me.frm_prikaz.Controls.Add(Me.opt_center)
        Me.frm_prikaz.Location = New System.Drawing.Point(8, 377)
        Me.frm_prikaz.Name = "frm_prikaz"
        Me.frm_prikaz.Size = New System.Drawing.Size(338, 104)
        Me.frm_prikaz.TabIndex = 16
        Me.frm_prikaz.TabStop = False
        Me.frm_prikaz.Text = "Nacin prikaza bitmape"
        Me.frm_prikaz.Visible = False
        '
        'opt_stretch
        '
        Me.opt_stretch.Location = New System.Drawing.Point(16, 72)
        Me.opt_stretch.Name = "opt_stretch"
        Me.opt_stretch.Size = New System.Drawing.Size(248, 16)
        Me.opt_stretch.TabIndex = 19
        Me.opt_stretch.Text = "Bitmapa prosirena"
        '
        'opt_tile
        '
        Me.opt_tile.Location = New System.Drawing.Point(16, 48)
        Me.opt_tile.Name = "opt_tile"
        Me.opt_tile.Size = New System.Drawing.Size(248, 16)
        Me.opt_tile.TabIndex = 18
        Me.opt_tile.Text = "Bitmapa umnozena"
        '
        'opt_center
        '
        Me.opt_center.Location = New System.Drawing.Point(16, 24)
        Me.opt_center.Name = "opt_center"
        Me.opt_center.Size = New System.Drawing.Size(248, 16)
        Me.opt_center.TabIndex = 17
        Me.opt_center.Text = "Bitmapa centrirana"
        '
        'frm_dimenzije
        '
        Me.frm_dimenzije.Controls.Add(Me.Label9)
        Me.frm_dimenzije.Controls.Add(Me.Label8)
        Me.frm_dimenzije.Controls.Add(Me.Label5)
        Me.frm_dimenzije.Controls.Add(Me.Label4)
        Me.frm_dimenzije.Controls.Add(Me.txt_visina)
        Me.frm_dimenzije.Controls.Add(Me.txt_sirina)
        Me.frm_dimenzije.Controls.Add(Me.opt_komadni_obracun)
        Me.frm_dimenzije.Controls.Add(Me.opt_obican_obracun)
        Me.frm_dimenzije.Location = New System.Drawing.Point(8, 487)
        Me.frm_dimenzije.Name = "frm_dimenzije"
        Me.frm_dimenzije.Size = New System.Drawing.Size(338, 80)
        Me.frm_dimenzije.TabIndex = 20
        Me.frm_dimenzije.TabStop = False
        Me.frm_dimenzije.Text = "Dimenzije i nacin obracuna ispune "
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(283, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(37, 19)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "(mm)"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(283, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 19)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "(mm)"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(161, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Visina"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(161, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Sirina"
        '
        'txt_visina
        '
        Me.txt_visina.BackColor = System.Drawing.Color.White
        Me.txt_visina.ForeColor = System.Drawing.Color.Black
        Me.txt_visina.Location = New System.Drawing.Point(221, 48)
        Me.txt_visina.Name = "txt_visina"
        Me.txt_visina.Size = New System.Drawing.Size(56, 20)
        Me.txt_visina.TabIndex = 26
        Me.txt_visina.Text = "0"
        Me.txt_visina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_sirina
        '
        Me.txt_sirina.BackColor = System.Drawing.Color.White
        Me.txt_sirina.ForeColor = System.Drawing.Color.Black
        Me.txt_sirina.Location = New System.Drawing.Point(221, 24)
        Me.txt_sirina.Name = "txt_sirina"
        Me.txt_sirina.Size = New System.Drawing.Size(56, 20)
        Me.txt_sirina.TabIndex = 25
        Me.txt_sirina.Text = "0"
        Me.txt_sirina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'opt_komadni_obracun
        '
        Me.opt_komadni_obracun.Location = New System.Drawing.Point(18, 43)
        Me.opt_komadni_obracun.Name = "opt_komadni_obracun"
        Me.opt_komadni_obracun.Size = New System.Drawing.Size(136, 24)
        Me.opt_komadni_obracun.TabIndex = 22
        Me.opt_komadni_obracun.Text = "Komadni obracun"
        '
        'opt_obican_obracun
        '
        Me.opt_obican_obracun.Location = New System.Drawing.Point(18, 19)
        Me.opt_obican_obracun.Name = "opt_obican_obracun"
        Me.opt_obican_obracun.Size = New System.Drawing.Size(136, 24)
        Me.opt_obican_obracun.TabIndex = 21
        Me.opt_obican_obracun.Text = "Obican obracun"
        '
        'Stakla
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(513, 579)
        Me.ControlBox = False
        Me.Controls.Add(Me.frm_dimenzije)
        Me.Controls.Add(Me.frm_prikaz)
        Me.Controls.Add(Me.frm_bitmap)
        Me.Controls.Add(Me.chk_ispuna)
        Me.Controls.Add(Me.cmb_zatvori)
        Me.Controls.Add(Me.btn_promeni)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(403, 329)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Stakla"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stakla"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.frm_bitmap.ResumeLayout(False)
        Me.frm_bitmap.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frm_prikaz.ResumeLayout(False)
        Me.frm_dimenzije.ResumeLayout(False)
        Me.frm_dimenzije.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chk_ispuna As OPP3CustomControls.xCheckBox
    Friend WithEvents frm_bitmap As System.Windows.Forms.GroupBox
    Friend WithEvents txt_putanja As OPP3CustomControls.xTextBox
    Friend WithEvents btn_open_dijalog As OPP3CustomControls.xButton
    Friend WithEvents frm_prikaz As System.Windows.Forms.GroupBox
    Friend WithEvents opt_center As OPP3CustomControls.xRadioButton
    Friend WithEvents opt_tile As OPP3CustomControls.xRadioButton
    Friend WithEvents opt_stretch As OPP3CustomControls.xRadioButton
    Friend WithEvents frm_dimenzije As System.Windows.Forms.GroupBox
    Friend WithEvents opt_obican_obracun As OPP3CustomControls.xRadioButton
    Friend WithEvents opt_komadni_obracun As OPP3CustomControls.xRadioButton
    Friend WithEvents txt_sirina As OPP3CustomControls.xTextBox
    Friend WithEvents txt_visina As OPP3CustomControls.xTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CommonDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents XRadioButton_staklo As OPP3CustomControls.xRadioButton
    Friend WithEvents XRadioButton_ispuna As OPP3CustomControls.xRadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
#End Region 
End Class
