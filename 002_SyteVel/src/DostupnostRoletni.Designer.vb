Partial Class DostupnostRoletni

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox_pridruzivanje As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_grp_prof As System.Windows.Forms.Label
    Friend WithEvents btn_ok As OPP3CustomControls.xButton
    Friend WithEvents btn_cancel As OPP3CustomControls.xButton
    Friend WithEvents combo_grp_prof As OPP3CustomControls.xComboBox
    Friend WithEvents lbl_boje As System.Windows.Forms.Label
    Friend WithEvents CheckedListBox_roletne As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListBox_boje As OPP3CustomControls.xListBox
    Friend WithEvents lbl_elementi As System.Windows.Forms.Label
    Friend WithEvents btn_pridruzi_sve As OPP3CustomControls.xButton
    Friend WithEvents btn_razdruzi_sve As OPP3CustomControls.xButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox_pridruzivanje = New System.Windows.Forms.GroupBox
        Me.btn_razdruzi_sve = New OPP3CustomControls.xButton
        Me.btn_pridruzi_sve = New OPP3CustomControls.xButton
        Me.lbl_boje = New System.Windows.Forms.Label
        Me.lbl_elementi = New System.Windows.Forms.Label
        Me.CheckedListBox_roletne = New System.Windows.Forms.CheckedListBox
        Me.ListBox_boje = New OPP3CustomControls.xListBox
        Me.combo_grp_prof = New OPP3CustomControls.xComboBox
        Me.lbl_grp_prof = New System.Windows.Forms.Label
        Me.btn_ok = New OPP3CustomControls.xButton
        Me.btn_cancel = New OPP3CustomControls.xButton
        Me.GroupBox_pridruzivanje.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_pridruzivanje
        '
        Me.GroupBox_pridruzivanje.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_pridruzivanje.Controls.Add(Me.btn_razdruzi_sve)
        Me.GroupBox_pridruzivanje.Controls.Add(Me.btn_pridruzi_sve)
        Me.GroupBox_pridruzivanje.Controls.Add(Me.lbl_boje)
        Me.GroupBox_pridruzivanje.Controls.Add(Me.lbl_elementi)
        Me.GroupBox_pridruzivanje.Controls.Add(Me.CheckedListBox_roletne)
        Me.GroupBox_pridruzivanje.Controls.Add(Me.ListBox_boje)
        Me.GroupBox_pridruzivanje.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox_pridruzivanje.Name = "GroupBox_pridruzivanje"
        Me.GroupBox_pridruzivanje.Size = New System.Drawing.Size(408, 249)
        Me.GroupBox_pridruzivanje.TabIndex = 1
        Me.GroupBox_pridruzivanje.TabStop = False
        '
        'btn_razdruzi_sve
        '
        Me.btn_razdruzi_sve.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_razdruzi_sve.Location = New System.Drawing.Point(216, 209)
        Me.btn_razdruzi_sve.Name = "btn_razdruzi_sve"
        Me.btn_razdruzi_sve.Size = New System.Drawing.Size(176, 24)
        Me.btn_razdruzi_sve.TabIndex = 5
        Me.btn_razdruzi_sve.Text = "Razdruzi sve"
        '
        'btn_pridruzi_sve
        '
        Me.btn_pridruzi_sve.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_pridruzi_sve.Location = New System.Drawing.Point(216, 177)
        Me.btn_pridruzi_sve.Name = "btn_pridruzi_sve"
        Me.btn_pridruzi_sve.Size = New System.Drawing.Size(176, 24)
        Me.btn_pridruzi_sve.TabIndex = 4
        Me.btn_pridruzi_sve.Text = "Pridruzi sve"
        '
        'lbl_boje
        '
        Me.lbl_boje.Location = New System.Drawing.Point(16, 16)
        Me.lbl_boje.Name = "lbl_boje"
        Me.lbl_boje.Size = New System.Drawing.Size(184, 16)
        Me.lbl_boje.TabIndex = 3
        Me.lbl_boje.Text = "Pridruzene boje"
        '
        'lbl_elementi
        '
        Me.lbl_elementi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_elementi.Location = New System.Drawing.Point(224, 16)
        Me.lbl_elementi.Name = "lbl_elementi"
        Me.lbl_elementi.Size = New System.Drawing.Size(168, 16)
        Me.lbl_elementi.TabIndex = 2
        Me.lbl_elementi.Text = "Elementi konstrukcije"
        '
        'CheckedListBox_roletne
        '
        Me.CheckedListBox_roletne.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBox_roletne.BackColor = System.Drawing.SystemColors.Control
        Me.CheckedListBox_roletne.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CheckedListBox_roletne.CheckOnClick = True
        Me.CheckedListBox_roletne.Location = New System.Drawing.Point(224, 48)
        Me.CheckedListBox_roletne.Name = "CheckedListBox_roletne"
        Me.CheckedListBox_roletne.Size = New System.Drawing.Size(168, 120)
        Me.CheckedListBox_roletne.TabIndex = 3
        Me.CheckedListBox_roletne.ThreeDCheckBoxes = True
        '
        'ListBox_boje
        '
        Me.ListBox_boje.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox_boje.BackColor = System.Drawing.Color.White
        Me.ListBox_boje.Location = New System.Drawing.Point(16, 32)
        Me.ListBox_boje.Name = "ListBox_boje"
        Me.ListBox_boje.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox_boje.Size = New System.Drawing.Size(184, 199)
        Me.ListBox_boje.TabIndex = 2
        '
        'combo_grp_prof
        '
        Me.combo_grp_prof.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.combo_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.combo_grp_prof.Location = New System.Drawing.Point(8, 24)
        Me.combo_grp_prof.Name = "combo_grp_prof"
        Me.combo_grp_prof.Size = New System.Drawing.Size(408, 21)
        Me.combo_grp_prof.Sorted = True
        Me.combo_grp_prof.TabIndex = 1
        '
        'lbl_grp_prof
        '
        Me.lbl_grp_prof.Location = New System.Drawing.Point(5, 5)
        Me.lbl_grp_prof.Name = "lbl_grp_prof"
        Me.lbl_grp_prof.Size = New System.Drawing.Size(272, 16)
        Me.lbl_grp_prof.TabIndex = 3
        Me.lbl_grp_prof.Text = "Serija profila"
        '
        'btn_ok
        '
        Me.btn_ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_ok.Location = New System.Drawing.Point(432, 64)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(128, 32)
        Me.btn_ok.TabIndex = 6
        Me.btn_ok.Text = "Promeni podatke"
        '
        'btn_cancel
        '
        Me.btn_cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_cancel.Location = New System.Drawing.Point(432, 104)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(128, 32)
        Me.btn_cancel.TabIndex = 7
        Me.btn_cancel.Text = "Odustani"
        '
        'DostupnostRoletni
        '
        Me.AcceptButton = Me.btn_ok
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btn_cancel
        Me.ClientSize = New System.Drawing.Size(576, 336)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.lbl_grp_prof)
        Me.Controls.Add(Me.combo_grp_prof)
        Me.Controls.Add(Me.GroupBox_pridruzivanje)
        Me.MinimumSize = New System.Drawing.Size(584, 344)
        Me.Name = "DostupnostRoletni"
        Me.ShowInTaskbar = False
        Me.Text = "Dostupnost u bojama"
        Me.GroupBox_pridruzivanje.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
