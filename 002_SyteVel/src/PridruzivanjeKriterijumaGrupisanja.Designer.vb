<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PridruzivanjeKriterijumaGrupisanja
    Inherits LocalizedForm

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
        Me.ComboBox_grp_prof = New OPP3CustomControls.xComboBox
        Me.Label_grp_prof = New System.Windows.Forms.Label
        Me.ListView_profili = New System.Windows.Forms.ListView
        Me.Label_profili = New System.Windows.Forms.Label
        Me.ListBox_krit_grp = New OPP3CustomControls.xListBox
        Me.XButton_pridruzi = New OPP3CustomControls.xButton
        Me.GroupBox_kriterijumi_grupisanja = New System.Windows.Forms.GroupBox
        Me.XButton_razdruzi = New OPP3CustomControls.xButton
        Me.XButtonCancel = New OPP3CustomControls.xButton
        Me.XButtonOK = New OPP3CustomControls.xButton
        Me.GroupBox_prikaz = New System.Windows.Forms.GroupBox
        Me.XRadioButton3 = New OPP3CustomControls.xRadioButton
        Me.XRadioButton2 = New OPP3CustomControls.xRadioButton
        Me.XRadioButton1 = New OPP3CustomControls.xRadioButton
        Me.GroupBox_tipovi = New System.Windows.Forms.GroupBox
        Me.XRadioButton_tip_kitlajsne = New OPP3CustomControls.xRadioButton
        Me.XRadioButton_tip_dod_profili = New OPP3CustomControls.xRadioButton
        Me.XRadioButton_tip_profili = New OPP3CustomControls.xRadioButton
        Me.GroupBox_kriterijumi_grupisanja.SuspendLayout()
        Me.GroupBox_prikaz.SuspendLayout()
        Me.GroupBox_tipovi.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboBox_grp_prof
        '
        Me.ComboBox_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_grp_prof.FormattingEnabled = True
        Me.ComboBox_grp_prof.Location = New System.Drawing.Point(12, 26)
        Me.ComboBox_grp_prof.Name = "ComboBox_grp_prof"
        Me.ComboBox_grp_prof.Size = New System.Drawing.Size(394, 21)
        Me.ComboBox_grp_prof.Sorted = True
        Me.ComboBox_grp_prof.TabIndex = 0
        '
        'Label_grp_prof
        '
        Me.Label_grp_prof.AutoSize = True
        Me.Label_grp_prof.Location = New System.Drawing.Point(12, 7)
        Me.Label_grp_prof.Name = "Label_grp_prof"
        Me.Label_grp_prof.Size = New System.Drawing.Size(64, 13)
        Me.Label_grp_prof.TabIndex = 1
        Me.Label_grp_prof.Text = "Serija profila"
        '
        'ListView_profili
        '
        Me.ListView_profili.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ListView_profili.FullRowSelect = True
        Me.ListView_profili.GridLines = True
        Me.ListView_profili.HideSelection = False
        Me.ListView_profili.Location = New System.Drawing.Point(12, 73)
        Me.ListView_profili.Name = "ListView_profili"
        Me.ListView_profili.Size = New System.Drawing.Size(394, 450)
        Me.ListView_profili.TabIndex = 2
        Me.ListView_profili.UseCompatibleStateImageBehavior = False
        Me.ListView_profili.View = System.Windows.Forms.View.Details
        Me.ListView_profili.VirtualMode = True
        '
        'Label_profili
        '
        Me.Label_profili.AutoSize = True
        Me.Label_profili.Location = New System.Drawing.Point(12, 56)
        Me.Label_profili.Name = "Label_profili"
        Me.Label_profili.Size = New System.Drawing.Size(32, 13)
        Me.Label_profili.TabIndex = 3
        Me.Label_profili.Text = "Profili"
        '
        'ListBox_krit_grp
        '
        Me.ListBox_krit_grp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ListBox_krit_grp.FormattingEnabled = True
        Me.ListBox_krit_grp.Location = New System.Drawing.Point(10, 26)
        Me.ListBox_krit_grp.MandatoryState = OPP3CustomControls.ListBoxMandatoryState.lbms_items_required
        Me.ListBox_krit_grp.Name = "ListBox_krit_grp"
        Me.ListBox_krit_grp.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox_krit_grp.Size = New System.Drawing.Size(194, 108)
        Me.ListBox_krit_grp.TabIndex = 6
        '
        'XButton_pridruzi
        '
        Me.XButton_pridruzi.Location = New System.Drawing.Point(10, 140)
        Me.XButton_pridruzi.Name = "XButton_pridruzi"
        Me.XButton_pridruzi.Size = New System.Drawing.Size(194, 23)
        Me.XButton_pridruzi.TabIndex = 7
        Me.XButton_pridruzi.Text = "Pridruzi"
        Me.XButton_pridruzi.UseVisualStyleBackColor = True
        '
        'GroupBox_kriterijumi_grupisanja
        '
        Me.GroupBox_kriterijumi_grupisanja.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_kriterijumi_grupisanja.Controls.Add(Me.XButton_razdruzi)
        Me.GroupBox_kriterijumi_grupisanja.Controls.Add(Me.ListBox_krit_grp)
        Me.GroupBox_kriterijumi_grupisanja.Controls.Add(Me.XButton_pridruzi)
        Me.GroupBox_kriterijumi_grupisanja.Location = New System.Drawing.Point(420, 68)
        Me.GroupBox_kriterijumi_grupisanja.Name = "GroupBox_kriterijumi_grupisanja"
        Me.GroupBox_kriterijumi_grupisanja.Size = New System.Drawing.Size(215, 202)
        Me.GroupBox_kriterijumi_grupisanja.TabIndex = 9
        Me.GroupBox_kriterijumi_grupisanja.TabStop = False
        Me.GroupBox_kriterijumi_grupisanja.Text = "Kriterijumi grupisanja"
        '
        'XButton_razdruzi
        '
        Me.XButton_razdruzi.Location = New System.Drawing.Point(10, 169)
        Me.XButton_razdruzi.Name = "XButton_razdruzi"
        Me.XButton_razdruzi.Size = New System.Drawing.Size(194, 23)
        Me.XButton_razdruzi.TabIndex = 8
        Me.XButton_razdruzi.Text = "Razdruzi"
        Me.XButton_razdruzi.UseVisualStyleBackColor = True
        '
        'XButtonCancel
        '
        Me.XButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XButtonCancel.Location = New System.Drawing.Point(649, 122)
        Me.XButtonCancel.Name = "XButtonCancel"
        Me.XButtonCancel.Size = New System.Drawing.Size(134, 30)
        Me.XButtonCancel.TabIndex = 11
        Me.XButtonCancel.Text = "Odustani"
        Me.XButtonCancel.UseVisualStyleBackColor = True
        '
        'XButtonOK
        '
        Me.XButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XButtonOK.Location = New System.Drawing.Point(649, 73)
        Me.XButtonOK.Name = "XButtonOK"
        Me.XButtonOK.Size = New System.Drawing.Size(134, 43)
        Me.XButtonOK.TabIndex = 10
        Me.XButtonOK.Text = "Sacuvaj izmene"
        Me.XButtonOK.UseVisualStyleBackColor = True
        '
        'GroupBox_prikaz
        '
        Me.GroupBox_prikaz.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_prikaz.Controls.Add(Me.XRadioButton3)
        Me.GroupBox_prikaz.Controls.Add(Me.XRadioButton2)
        Me.GroupBox_prikaz.Controls.Add(Me.XRadioButton1)
        Me.GroupBox_prikaz.Location = New System.Drawing.Point(420, 407)
        Me.GroupBox_prikaz.Name = "GroupBox_prikaz"
        Me.GroupBox_prikaz.Size = New System.Drawing.Size(215, 116)
        Me.GroupBox_prikaz.TabIndex = 12
        Me.GroupBox_prikaz.TabStop = False
        Me.GroupBox_prikaz.Text = "Prikaz profila po nameni"
        '
        'XRadioButton3
        '
        Me.XRadioButton3.AutoSize = True
        Me.XRadioButton3.Location = New System.Drawing.Point(18, 83)
        Me.XRadioButton3.Name = "XRadioButton3"
        Me.XRadioButton3.Size = New System.Drawing.Size(62, 17)
        Me.XRadioButton3.TabIndex = 2
        Me.XRadioButton3.Text = "Roletne"
        Me.XRadioButton3.UseVisualStyleBackColor = True
        '
        'XRadioButton2
        '
        Me.XRadioButton2.AutoSize = True
        Me.XRadioButton2.Location = New System.Drawing.Point(18, 57)
        Me.XRadioButton2.Name = "XRadioButton2"
        Me.XRadioButton2.Size = New System.Drawing.Size(50, 17)
        Me.XRadioButton2.TabIndex = 1
        Me.XRadioButton2.Text = "Profili"
        Me.XRadioButton2.UseVisualStyleBackColor = True
        '
        'XRadioButton1
        '
        Me.XRadioButton1.AutoSize = True
        Me.XRadioButton1.Checked = True
        Me.XRadioButton1.Location = New System.Drawing.Point(18, 30)
        Me.XRadioButton1.Name = "XRadioButton1"
        Me.XRadioButton1.Size = New System.Drawing.Size(90, 17)
        Me.XRadioButton1.TabIndex = 0
        Me.XRadioButton1.TabStop = True
        Me.XRadioButton1.Text = "Profili i roletne"
        Me.XRadioButton1.UseVisualStyleBackColor = True
        '
        'GroupBox_tipovi
        '
        Me.GroupBox_tipovi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_tipovi.Controls.Add(Me.XRadioButton_tip_kitlajsne)
        Me.GroupBox_tipovi.Controls.Add(Me.XRadioButton_tip_dod_profili)
        Me.GroupBox_tipovi.Controls.Add(Me.XRadioButton_tip_profili)
        Me.GroupBox_tipovi.Location = New System.Drawing.Point(420, 281)
        Me.GroupBox_tipovi.Name = "GroupBox_tipovi"
        Me.GroupBox_tipovi.Size = New System.Drawing.Size(215, 116)
        Me.GroupBox_tipovi.TabIndex = 13
        Me.GroupBox_tipovi.TabStop = False
        Me.GroupBox_tipovi.Text = "Tip elementa"
        '
        'XRadioButton_tip_kitlajsne
        '
        Me.XRadioButton_tip_kitlajsne.AutoSize = True
        Me.XRadioButton_tip_kitlajsne.Location = New System.Drawing.Point(18, 83)
        Me.XRadioButton_tip_kitlajsne.Name = "XRadioButton_tip_kitlajsne"
        Me.XRadioButton_tip_kitlajsne.Size = New System.Drawing.Size(64, 17)
        Me.XRadioButton_tip_kitlajsne.TabIndex = 2
        Me.XRadioButton_tip_kitlajsne.Text = "Kitlajsne"
        Me.XRadioButton_tip_kitlajsne.UseVisualStyleBackColor = True
        '
        'XRadioButton_tip_dod_profili
        '
        Me.XRadioButton_tip_dod_profili.AutoSize = True
        Me.XRadioButton_tip_dod_profili.Location = New System.Drawing.Point(18, 57)
        Me.XRadioButton_tip_dod_profili.Name = "XRadioButton_tip_dod_profili"
        Me.XRadioButton_tip_dod_profili.Size = New System.Drawing.Size(89, 17)
        Me.XRadioButton_tip_dod_profili.TabIndex = 1
        Me.XRadioButton_tip_dod_profili.Text = "Dodatni profili"
        Me.XRadioButton_tip_dod_profili.UseVisualStyleBackColor = True
        '
        'XRadioButton_tip_profili
        '
        Me.XRadioButton_tip_profili.AutoSize = True
        Me.XRadioButton_tip_profili.Checked = True
        Me.XRadioButton_tip_profili.Location = New System.Drawing.Point(18, 30)
        Me.XRadioButton_tip_profili.Name = "XRadioButton_tip_profili"
        Me.XRadioButton_tip_profili.Size = New System.Drawing.Size(50, 17)
        Me.XRadioButton_tip_profili.TabIndex = 0
        Me.XRadioButton_tip_profili.TabStop = True
        Me.XRadioButton_tip_profili.Text = "Profili"
        Me.XRadioButton_tip_profili.UseVisualStyleBackColor = True
        '
        'PridruzivanjeKriterijumaGrupisanja
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(795, 554)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox_tipovi)
        Me.Controls.Add(Me.GroupBox_prikaz)
        Me.Controls.Add(Me.XButtonCancel)
        Me.Controls.Add(Me.XButtonOK)
        Me.Controls.Add(Me.GroupBox_kriterijumi_grupisanja)
        Me.Controls.Add(Me.Label_profili)
        Me.Controls.Add(Me.ListView_profili)
        Me.Controls.Add(Me.Label_grp_prof)
        Me.Controls.Add(Me.ComboBox_grp_prof)
        Me.MinimumSize = New System.Drawing.Size(803, 562)
        Me.Name = "PridruzivanjeKriterijumaGrupisanja"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Pridruzivanje kriterijuma grupisanja"
        Me.GroupBox_kriterijumi_grupisanja.ResumeLayout(False)
        Me.GroupBox_prikaz.ResumeLayout(False)
        Me.GroupBox_prikaz.PerformLayout()
        Me.GroupBox_tipovi.ResumeLayout(False)
        Me.GroupBox_tipovi.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboBox_grp_prof As OPP3CustomControls.xComboBox
    Friend WithEvents Label_grp_prof As System.Windows.Forms.Label
    Friend WithEvents ListView_profili As System.Windows.Forms.ListView
    Friend WithEvents Label_profili As System.Windows.Forms.Label
    Friend WithEvents ListBox_krit_grp As OPP3CustomControls.xListBox
    Friend WithEvents XButton_pridruzi As OPP3CustomControls.xButton
    Friend WithEvents GroupBox_kriterijumi_grupisanja As System.Windows.Forms.GroupBox
    Friend WithEvents XButtonCancel As OPP3CustomControls.xButton
    Friend WithEvents XButtonOK As OPP3CustomControls.xButton
    Friend WithEvents GroupBox_prikaz As System.Windows.Forms.GroupBox
    Friend WithEvents XRadioButton3 As OPP3CustomControls.xRadioButton
    Friend WithEvents XRadioButton2 As OPP3CustomControls.xRadioButton
    Friend WithEvents XRadioButton1 As OPP3CustomControls.xRadioButton
    Friend WithEvents GroupBox_tipovi As System.Windows.Forms.GroupBox
    Friend WithEvents XRadioButton_tip_kitlajsne As OPP3CustomControls.xRadioButton
    Friend WithEvents XRadioButton_tip_dod_profili As OPP3CustomControls.xRadioButton
    Friend WithEvents XRadioButton_tip_profili As OPP3CustomControls.xRadioButton
    Friend WithEvents XButton_razdruzi As OPP3CustomControls.xButton
End Class
