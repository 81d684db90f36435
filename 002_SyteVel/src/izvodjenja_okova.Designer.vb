Option Strict Off
Option Explicit On
Partial Class izvodjenja_okova
#Region "Windows Form Designer generated code "
    'UPGRADE_NOTE: Dispose je nadjačan radi čišćenja liste komponenti.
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
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)

        Me.frm_popuna = New System.Windows.Forms.GroupBox
        Me.XCheckBox_podrazumevano = New OPP3CustomControls.xCheckBox
        Me.lst_izvodjenje = New System.Windows.Forms.ListView
        Me.btn_sve_isto = New OPP3CustomControls.xButton
        Me.btn_unesi = New OPP3CustomControls.xButton
        Me.txt_naziv = New OPP3CustomControls.xTextBox
        Me.btn_odustani = New OPP3CustomControls.xButton
        Me.cmb_boje = New OPP3CustomControls.xComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.btn_obrisi = New OPP3CustomControls.xButton
        Me.btn_promeni = New OPP3CustomControls.xButton
        Me.btn_novi = New OPP3CustomControls.xButton
        Me.lst_izvodjenja = New OPP3CustomControls.xListBox
        Me.cmb_grp_ok = New OPP3CustomControls.xComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btn_zatvori = New OPP3CustomControls.xButton
        Me.frm_popuna.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'frm_popuna
        '
        Me.frm_popuna.BackColor = System.Drawing.SystemColors.Control
        Me.frm_popuna.Controls.Add(Me.XCheckBox_podrazumevano)
        Me.frm_popuna.Controls.Add(Me.lst_izvodjenje)
        Me.frm_popuna.Controls.Add(Me.btn_sve_isto)
        Me.frm_popuna.Controls.Add(Me.btn_unesi)
        Me.frm_popuna.Controls.Add(Me.txt_naziv)
        Me.frm_popuna.Controls.Add(Me.btn_odustani)
        Me.frm_popuna.Controls.Add(Me.cmb_boje)
        Me.frm_popuna.Controls.Add(Me.Label5)
        Me.frm_popuna.Controls.Add(Me.Label4)
        Me.frm_popuna.Controls.Add(Me.Label3)
        Me.frm_popuna.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frm_popuna.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm_popuna.Location = New System.Drawing.Point(354, 3)
        Me.frm_popuna.Name = "frm_popuna"
        Me.frm_popuna.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm_popuna.Size = New System.Drawing.Size(520, 288)
        Me.frm_popuna.TabIndex = 9
        Me.frm_popuna.TabStop = False
        Me.frm_popuna.Visible = False
        '
        'XCheckBox_podrazumevano
        '
        Me.XCheckBox_podrazumevano.AutoSize = True
        Me.XCheckBox_podrazumevano.Location = New System.Drawing.Point(372, 256)
        Me.XCheckBox_podrazumevano.Name = "XCheckBox_podrazumevano"
        Me.XCheckBox_podrazumevano.Size = New System.Drawing.Size(104, 18)
        Me.XCheckBox_podrazumevano.TabIndex = 20
        Me.XCheckBox_podrazumevano.Text = "Podrazumevano"
        Me.XCheckBox_podrazumevano.UseVisualStyleBackColor = True
        '
        'lst_izvodjenje
        '
        Me.lst_izvodjenje.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
        Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lst_izvodjenje.FullRowSelect = True
        Me.lst_izvodjenje.GridLines = True
        Me.lst_izvodjenje.HideSelection = False
        Me.lst_izvodjenje.Location = New System.Drawing.Point(16, 88)
        Me.lst_izvodjenje.MultiSelect = False
        Me.lst_izvodjenje.Name = "lst_izvodjenje"
        Me.lst_izvodjenje.Size = New System.Drawing.Size(344, 183)
        Me.lst_izvodjenje.TabIndex = 19
        Me.lst_izvodjenje.UseCompatibleStateImageBehavior = False
        Me.lst_izvodjenje.View = System.Windows.Forms.View.Details
        '
        'btn_sve_isto
        '
        Me.btn_sve_isto.BackColor = System.Drawing.SystemColors.Control
        Me.btn_sve_isto.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_sve_isto.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_sve_isto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_sve_isto.Location = New System.Drawing.Point(372, 116)
        Me.btn_sve_isto.Name = "btn_sve_isto"
        Me.btn_sve_isto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_sve_isto.Size = New System.Drawing.Size(136, 32)
        Me.btn_sve_isto.TabIndex = 18
        Me.btn_sve_isto.Text = "Svi u istoj boji"
        Me.btn_sve_isto.UseVisualStyleBackColor = False
        '
        'btn_unesi
        '
        Me.btn_unesi.BackColor = System.Drawing.SystemColors.Control
        Me.btn_unesi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_unesi.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_unesi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_unesi.Location = New System.Drawing.Point(372, 153)
        Me.btn_unesi.Name = "btn_unesi"
        Me.btn_unesi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_unesi.Size = New System.Drawing.Size(136, 42)
        Me.btn_unesi.TabIndex = 17
        Me.btn_unesi.Text = "Unesi podatke"
        Me.btn_unesi.UseVisualStyleBackColor = False
        '
        'txt_naziv
        '
        Me.txt_naziv.AcceptsReturn = True
        Me.txt_naziv.BackColor = System.Drawing.Color.White
        Me.txt_naziv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_naziv.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_naziv.ForeColor = System.Drawing.Color.Black
        Me.txt_naziv.Location = New System.Drawing.Point(16, 40)
        Me.txt_naziv.Mandatory = True
        Me.txt_naziv.MaxLength = 0
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_naziv.Size = New System.Drawing.Size(344, 20)
        Me.txt_naziv.TabIndex = 15
        Me.txt_naziv.Text = " "
        '
        'btn_odustani
        '
        Me.btn_odustani.BackColor = System.Drawing.SystemColors.Control
        Me.btn_odustani.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_odustani.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_odustani.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_odustani.Location = New System.Drawing.Point(372, 200)
        Me.btn_odustani.Name = "btn_odustani"
        Me.btn_odustani.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_odustani.Size = New System.Drawing.Size(136, 32)
        Me.btn_odustani.TabIndex = 14
        Me.btn_odustani.Text = "Odustani"
        Me.btn_odustani.UseVisualStyleBackColor = False
        '
        'cmb_boje
        '
        Me.cmb_boje.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_boje.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_boje.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_boje.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_boje.ForeColor = System.Drawing.Color.Black
        Me.cmb_boje.Location = New System.Drawing.Point(372, 88)
        Me.cmb_boje.Name = "cmb_boje"
        Me.cmb_boje.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_boje.Size = New System.Drawing.Size(136, 22)
        Me.cmb_boje.Sorted = True
        Me.cmb_boje.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(16, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(344, 17)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Naziv izvodjenja"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(16, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(240, 25)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Povezivanje delova i boja"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(372, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(105, 24)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Dostupan u bojama"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.btn_obrisi)
        Me.Frame1.Controls.Add(Me.btn_promeni)
        Me.Frame1.Controls.Add(Me.btn_novi)
        Me.Frame1.Controls.Add(Me.lst_izvodjenja)
        Me.Frame1.Controls.Add(Me.cmb_grp_ok)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 3)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(340, 288)
        Me.Frame1.TabIndex = 1
        Me.Frame1.TabStop = False
        '
        'btn_obrisi
        '
        Me.btn_obrisi.BackColor = System.Drawing.SystemColors.Control
        Me.btn_obrisi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_obrisi.Enabled = False
        Me.btn_obrisi.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_obrisi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_obrisi.Location = New System.Drawing.Point(222, 231)
        Me.btn_obrisi.Name = "btn_obrisi"
        Me.btn_obrisi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_obrisi.Size = New System.Drawing.Size(105, 40)
        Me.btn_obrisi.TabIndex = 8
        Me.btn_obrisi.Text = "Obrisi izvodjenje"
        Me.btn_obrisi.UseVisualStyleBackColor = False
        '
        'btn_promeni
        '
        Me.btn_promeni.BackColor = System.Drawing.SystemColors.Control
        Me.btn_promeni.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_promeni.Enabled = False
        Me.btn_promeni.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_promeni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_promeni.Location = New System.Drawing.Point(222, 136)
        Me.btn_promeni.Name = "btn_promeni"
        Me.btn_promeni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_promeni.Size = New System.Drawing.Size(105, 40)
        Me.btn_promeni.TabIndex = 7
        Me.btn_promeni.Text = "Promeni podatke"
        Me.btn_promeni.UseVisualStyleBackColor = False
        '
        'btn_novi
        '
        Me.btn_novi.BackColor = System.Drawing.SystemColors.Control
        Me.btn_novi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_novi.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_novi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_novi.Location = New System.Drawing.Point(222, 88)
        Me.btn_novi.Name = "btn_novi"
        Me.btn_novi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_novi.Size = New System.Drawing.Size(105, 40)
        Me.btn_novi.TabIndex = 6
        Me.btn_novi.Text = "Novo izvodjenje"
        Me.btn_novi.UseVisualStyleBackColor = False
        '
        'lst_izvodjenja
        '
        Me.lst_izvodjenja.BackColor = System.Drawing.Color.White
        Me.lst_izvodjenja.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_izvodjenja.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_izvodjenja.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lst_izvodjenja.ItemHeight = 14
        Me.lst_izvodjenja.Location = New System.Drawing.Point(16, 88)
        Me.lst_izvodjenja.Name = "lst_izvodjenja"
        Me.lst_izvodjenja.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_izvodjenja.Size = New System.Drawing.Size(194, 186)
        Me.lst_izvodjenja.TabIndex = 5
        '
        'cmb_grp_ok
        '
        Me.cmb_grp_ok.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_grp_ok.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_grp_ok.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_grp_ok.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_grp_ok.ForeColor = System.Drawing.Color.Black
        Me.cmb_grp_ok.Location = New System.Drawing.Point(16, 40)
        Me.cmb_grp_ok.Name = "cmb_grp_ok"
        Me.cmb_grp_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_grp_ok.Size = New System.Drawing.Size(311, 22)
        Me.cmb_grp_ok.Sorted = True
        Me.cmb_grp_ok.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(152, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Definisana izvodjenja"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(248, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Grupa okova"
        '
        'btn_zatvori
        '
        Me.btn_zatvori.BackColor = System.Drawing.SystemColors.Control
        Me.btn_zatvori.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_zatvori.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_zatvori.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_zatvori.Location = New System.Drawing.Point(738, 299)
        Me.btn_zatvori.Name = "btn_zatvori"
        Me.btn_zatvori.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_zatvori.Size = New System.Drawing.Size(136, 32)
        Me.btn_zatvori.TabIndex = 0
        Me.btn_zatvori.Text = "Zatvori dijalog"
        Me.btn_zatvori.UseVisualStyleBackColor = False
        '
        'izvodjenja_okova
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(882, 341)
        Me.ControlBox = False
        Me.Controls.Add(Me.frm_popuna)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.btn_zatvori)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "izvodjenja_okova"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Izvodjenja okova"
        Me.frm_popuna.ResumeLayout(False)
        Me.frm_popuna.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents btn_sve_isto As OPP3CustomControls.xButton
    Public WithEvents btn_unesi As OPP3CustomControls.xButton
    Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Public WithEvents btn_odustani As OPP3CustomControls.xButton
    Public WithEvents cmb_boje As OPP3CustomControls.xComboBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents frm_popuna As System.Windows.Forms.GroupBox
    Public WithEvents btn_obrisi As OPP3CustomControls.xButton
    Public WithEvents btn_promeni As OPP3CustomControls.xButton
    Public WithEvents btn_novi As OPP3CustomControls.xButton
    Public WithEvents lst_izvodjenja As OPP3CustomControls.xListBox
    Public WithEvents cmb_grp_ok As OPP3CustomControls.xComboBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents btn_zatvori As OPP3CustomControls.xButton
    Friend WithEvents XCheckBox_podrazumevano As OPP3CustomControls.xCheckBox
    Friend WithEvents lst_izvodjenje As System.Windows.Forms.ListView
#End Region
End Class
