<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class tez_grupe_prof
   Inherits SyteVel.LocalizedForm

   'Form overrides dispose to clean up the component list.
   <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
       If disposing AndAlso components IsNot Nothing Then
           components.Dispose()
       End If
       MyBase.Dispose(disposing)
   End Sub

   'Required by the Windows Form Designer
   Private components As System.ComponentModel.IContainer

   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.  
   'Do not modify it using the code editor.
   <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
       Me.GroupBox1 = New System.Windows.Forms.GroupBox
       Me.rd_roletne = New OPP3CustomControls.xRadioButton
       Me.rd_profili = New OPP3CustomControls.xRadioButton
       Me.rd_svi = New OPP3CustomControls.xRadioButton
       Me.Label4 = New System.Windows.Forms.Label
       Me.Label3 = New System.Windows.Forms.Label
       Me.btn_nadesno = New OPP3CustomControls.xButton
       Me.btn_nalevo = New OPP3CustomControls.xButton
       Me.lst_pridruzeni = New System.Windows.Forms.ListView
       Me.lst_slobodni = New System.Windows.Forms.ListView
       Me.cmb_tg = New OPP3CustomControls.xComboBox
       Me.Label2 = New System.Windows.Forms.Label
       Me.cmb_grp_prof = New OPP3CustomControls.xComboBox
       Me.btn_zatvori = New OPP3CustomControls.xButton
       Me.GroupBox_serija_profila = New System.Windows.Forms.GroupBox
       Me.GroupBox1.SuspendLayout()
       Me.GroupBox_serija_profila.SuspendLayout()
       Me.SuspendLayout()
       '
       'GroupBox1
       '
       Me.GroupBox1.Controls.Add(Me.rd_roletne)
       Me.GroupBox1.Controls.Add(Me.rd_profili)
       Me.GroupBox1.Controls.Add(Me.rd_svi)
       Me.GroupBox1.Controls.Add(Me.Label4)
       Me.GroupBox1.Controls.Add(Me.Label3)
       Me.GroupBox1.Controls.Add(Me.btn_nadesno)
       Me.GroupBox1.Controls.Add(Me.btn_nalevo)
       Me.GroupBox1.Controls.Add(Me.lst_pridruzeni)
       Me.GroupBox1.Controls.Add(Me.lst_slobodni)
       Me.GroupBox1.Controls.Add(Me.cmb_tg)
       Me.GroupBox1.Controls.Add(Me.Label2)
       Me.GroupBox1.Location = New System.Drawing.Point(8, 79)
       Me.GroupBox1.Name = "GroupBox1"
       Me.GroupBox1.Size = New System.Drawing.Size(664, 451)
       Me.GroupBox1.TabIndex = 0
       Me.GroupBox1.TabStop = False
       '
       'rd_roletne
       '
       Me.rd_roletne.Location = New System.Drawing.Point(376, 72)
       Me.rd_roletne.Name = "rd_roletne"
       Me.rd_roletne.Size = New System.Drawing.Size(272, 16)
       Me.rd_roletne.TabIndex = 23
       Me.rd_roletne.Text = "Samo roletne"
       '
       'rd_profili
       '
       Me.rd_profili.Location = New System.Drawing.Point(376, 48)
       Me.rd_profili.Name = "rd_profili"
       Me.rd_profili.Size = New System.Drawing.Size(272, 16)
       Me.rd_profili.TabIndex = 22
       Me.rd_profili.Text = "Samo profili"
       '
       'rd_svi
       '
       Me.rd_svi.Location = New System.Drawing.Point(376, 24)
       Me.rd_svi.Name = "rd_svi"
       Me.rd_svi.Size = New System.Drawing.Size(272, 16)
       Me.rd_svi.TabIndex = 21
       Me.rd_svi.Text = "Svi profili"
       '
       'Label4
       '
       Me.Label4.Location = New System.Drawing.Point(362, 104)
       Me.Label4.Name = "Label4"
       Me.Label4.Size = New System.Drawing.Size(272, 16)
       Me.Label4.TabIndex = 20
       Me.Label4.Text = "Profili sa pridruzenom tezinskom grupom"
       '
       'Label3
       '
       Me.Label3.Location = New System.Drawing.Point(16, 104)
       Me.Label3.Name = "Label3"
       Me.Label3.Size = New System.Drawing.Size(272, 16)
       Me.Label3.TabIndex = 19
       Me.Label3.Text = "Profili sa slobodnim formiranjem cena"
       '
       'btn_nadesno
       '
       Me.btn_nadesno.BackColor = System.Drawing.SystemColors.Control
       Me.btn_nadesno.Cursor = System.Windows.Forms.Cursors.Default
       Me.btn_nadesno.Enabled = False
       Me.btn_nadesno.FlatAppearance.BorderSize = 0
       Me.btn_nadesno.FlatStyle = System.Windows.Forms.FlatStyle.Flat
       Me.btn_nadesno.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.btn_nadesno.ForeColor = System.Drawing.SystemColors.ControlText
       Me.btn_nadesno.Image = My.Resources.Resources.right
       Me.btn_nadesno.Location = New System.Drawing.Point(306, 136)
       Me.btn_nadesno.Name = "btn_nadesno"
       Me.btn_nadesno.RightToLeft = System.Windows.Forms.RightToLeft.No
       Me.btn_nadesno.Size = New System.Drawing.Size(53, 42)
       Me.btn_nadesno.TabIndex = 18
       Me.btn_nadesno.TextAlign = System.Drawing.ContentAlignment.BottomCenter
       Me.btn_nadesno.UseVisualStyleBackColor = False
       '
       'btn_nalevo
       '
       Me.btn_nalevo.BackColor = System.Drawing.SystemColors.Control
       Me.btn_nalevo.Cursor = System.Windows.Forms.Cursors.Default
       Me.btn_nalevo.Enabled = False
       Me.btn_nalevo.FlatAppearance.BorderSize = 0
       Me.btn_nalevo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
       Me.btn_nalevo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.btn_nalevo.ForeColor = System.Drawing.SystemColors.ControlText
       Me.btn_nalevo.Image = My.Resources.Resources.left
       Me.btn_nalevo.Location = New System.Drawing.Point(306, 184)
       Me.btn_nalevo.Name = "btn_nalevo"
       Me.btn_nalevo.RightToLeft = System.Windows.Forms.RightToLeft.No
       Me.btn_nalevo.Size = New System.Drawing.Size(53, 42)
       Me.btn_nalevo.TabIndex = 17
       Me.btn_nalevo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
       Me.btn_nalevo.UseVisualStyleBackColor = False
       '
       'lst_pridruzeni
       '
       Me.lst_pridruzeni.FullRowSelect = True
       Me.lst_pridruzeni.GridLines = True
       Me.lst_pridruzeni.HideSelection = False
       Me.lst_pridruzeni.Location = New System.Drawing.Point(365, 120)
       Me.lst_pridruzeni.Name = "lst_pridruzeni"
       Me.lst_pridruzeni.Size = New System.Drawing.Size(283, 312)
       Me.lst_pridruzeni.Sorting = System.Windows.Forms.SortOrder.Ascending
       Me.lst_pridruzeni.TabIndex = 12
       Me.lst_pridruzeni.UseCompatibleStateImageBehavior = False
       Me.lst_pridruzeni.View = System.Windows.Forms.View.Details
       '
       'lst_slobodni
       '
       Me.lst_slobodni.FullRowSelect = True
       Me.lst_slobodni.GridLines = True
       Me.lst_slobodni.HideSelection = False
       Me.lst_slobodni.Location = New System.Drawing.Point(16, 120)
       Me.lst_slobodni.Name = "lst_slobodni"
       Me.lst_slobodni.Size = New System.Drawing.Size(284, 312)
       Me.lst_slobodni.Sorting = System.Windows.Forms.SortOrder.Ascending
       Me.lst_slobodni.TabIndex = 11
       Me.lst_slobodni.UseCompatibleStateImageBehavior = False
       Me.lst_slobodni.View = System.Windows.Forms.View.Details
       '
       'cmb_tg
       '
       Me.cmb_tg.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
       Me.cmb_tg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
       Me.cmb_tg.ForeColor = System.Drawing.Color.Black
       Me.cmb_tg.Location = New System.Drawing.Point(16, 40)
       Me.cmb_tg.Name = "cmb_tg"
       Me.cmb_tg.Size = New System.Drawing.Size(284, 21)
       Me.cmb_tg.Sorted = True
       Me.cmb_tg.TabIndex = 3
       '
       'Label2
       '
       Me.Label2.Location = New System.Drawing.Point(16, 24)
       Me.Label2.Name = "Label2"
       Me.Label2.Size = New System.Drawing.Size(272, 16)
       Me.Label2.TabIndex = 2
       Me.Label2.Text = "Tezinske grupe"
       '
       'cmb_grp_prof
       '
       Me.cmb_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
       Me.cmb_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
       Me.cmb_grp_prof.ForeColor = System.Drawing.Color.Black
       Me.cmb_grp_prof.Location = New System.Drawing.Point(16, 23)
       Me.cmb_grp_prof.Name = "cmb_grp_prof"
       Me.cmb_grp_prof.Size = New System.Drawing.Size(284, 21)
       Me.cmb_grp_prof.Sorted = True
       Me.cmb_grp_prof.TabIndex = 3
       '
       'btn_zatvori
       '
       Me.btn_zatvori.Location = New System.Drawing.Point(520, 16)
       Me.btn_zatvori.Name = "btn_zatvori"
       Me.btn_zatvori.Size = New System.Drawing.Size(152, 57)
       Me.btn_zatvori.TabIndex = 4
       Me.btn_zatvori.Text = "Zatvori dijalog"
       '
       'GroupBox_serija_profila
       '
       Me.GroupBox_serija_profila.Controls.Add(Me.cmb_grp_prof)
       Me.GroupBox_serija_profila.Location = New System.Drawing.Point(8, 12)
       Me.GroupBox_serija_profila.Name = "GroupBox_serija_profila"
       Me.GroupBox_serija_profila.Size = New System.Drawing.Size(503, 61)
       Me.GroupBox_serija_profila.TabIndex = 5
       Me.GroupBox_serija_profila.TabStop = False
       Me.GroupBox_serija_profila.Text = "Serija profila"
       '
       'tez_grupe_prof
       '
       Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
       Me.ClientSize = New System.Drawing.Size(686, 564)
       Me.ControlBox = False
       Me.Controls.Add(Me.GroupBox_serija_profila)
       Me.Controls.Add(Me.btn_zatvori)
       Me.Controls.Add(Me.GroupBox1)
       Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
       Me.MinimumSize = New System.Drawing.Size(688, 566)
       Me.Name = "tez_grupe_prof"
       Me.ShowInTaskbar = False
       Me.Text = "Cene profila po tezinksim grupama"
       Me.GroupBox1.ResumeLayout(False)
       Me.GroupBox_serija_profila.ResumeLayout(False)
       Me.ResumeLayout(False)

   End Sub
   Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
   Friend WithEvents Label2 As System.Windows.Forms.Label
   Friend WithEvents cmb_grp_prof As OPP3CustomControls.xComboBox
   Public WithEvents btn_nadesno As OPP3CustomControls.xButton
   Public WithEvents btn_nalevo As OPP3CustomControls.xButton
   Friend WithEvents btn_zatvori As OPP3CustomControls.xButton
   Friend WithEvents Label3 As System.Windows.Forms.Label
   Friend WithEvents Label4 As System.Windows.Forms.Label
   Friend WithEvents cmb_tg As OPP3CustomControls.xComboBox
   Friend WithEvents lst_pridruzeni As System.Windows.Forms.ListView
   Friend WithEvents lst_slobodni As System.Windows.Forms.ListView
   Friend WithEvents rd_svi As OPP3CustomControls.xRadioButton
   Friend WithEvents rd_profili As OPP3CustomControls.xRadioButton
   Friend WithEvents rd_roletne As OPP3CustomControls.xRadioButton
   Friend WithEvents GroupBox_serija_profila As System.Windows.Forms.GroupBox
End Class
