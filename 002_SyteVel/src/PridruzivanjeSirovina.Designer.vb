<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PridruzivanjeSirovina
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
        Me.ListView_elementi = New System.Windows.Forms.ListView
        Me.Label_elementi = New System.Windows.Forms.Label
        Me.ListBox_sirovine = New OPP3CustomControls.xListBox
        Me.XButton_pridruzi = New OPP3CustomControls.xButton
        Me.GroupBox_sirovine = New System.Windows.Forms.GroupBox
        Me.XButton_razdruzi = New OPP3CustomControls.xButton
        Me.Label_procenat_otpada = New System.Windows.Forms.Label
        Me.Label_odnos = New System.Windows.Forms.Label
        Me.XTextBox_procenat_otpada = New OPP3CustomControls.xTextBox
        Me.XTextBox_odnos = New OPP3CustomControls.xTextBox
        Me.XButtonCancel = New OPP3CustomControls.xButton
        Me.XButtonOK = New OPP3CustomControls.xButton
        Me.XRadioButton_tip_profili = New OPP3CustomControls.xRadioButton
        Me.XRadioButton_tip_kitlajsne = New OPP3CustomControls.xRadioButton
        Me.GroupBox_tipovi = New System.Windows.Forms.GroupBox
        Me.GroupBox_sirovine.SuspendLayout()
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
        Me.ComboBox_grp_prof.Size = New System.Drawing.Size(533, 21)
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
        'ListView_elementi
        '
        Me.ListView_elementi.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView_elementi.FullRowSelect = True
        Me.ListView_elementi.GridLines = True
        Me.ListView_elementi.HideSelection = False
        Me.ListView_elementi.Location = New System.Drawing.Point(12, 73)
        Me.ListView_elementi.Name = "ListView_elementi"
        Me.ListView_elementi.Size = New System.Drawing.Size(533, 408)
        Me.ListView_elementi.TabIndex = 2
        Me.ListView_elementi.UseCompatibleStateImageBehavior = False
        Me.ListView_elementi.View = System.Windows.Forms.View.Details
        Me.ListView_elementi.VirtualMode = True
        '
        'Label_elementi
        '
        Me.Label_elementi.AutoSize = True
        Me.Label_elementi.Location = New System.Drawing.Point(12, 56)
        Me.Label_elementi.Name = "Label_elementi"
        Me.Label_elementi.Size = New System.Drawing.Size(107, 13)
        Me.Label_elementi.TabIndex = 3
        Me.Label_elementi.Text = "Elementi konstrukcije"
        '
        'ListBox_sirovine
        '
        Me.ListBox_sirovine.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ListBox_sirovine.FormattingEnabled = True
        Me.ListBox_sirovine.Location = New System.Drawing.Point(19, 34)
        Me.ListBox_sirovine.MandatoryState = OPP3CustomControls.ListBoxMandatoryState.lbms_items_required
        Me.ListBox_sirovine.Name = "ListBox_sirovine"
        Me.ListBox_sirovine.Size = New System.Drawing.Size(221, 108)
        Me.ListBox_sirovine.TabIndex = 6
        '
        'XButton_pridruzi
        '
        Me.XButton_pridruzi.Location = New System.Drawing.Point(123, 238)
        Me.XButton_pridruzi.Name = "XButton_pridruzi"
        Me.XButton_pridruzi.Size = New System.Drawing.Size(116, 30)
        Me.XButton_pridruzi.TabIndex = 7
        Me.XButton_pridruzi.Text = "Pridruzi"
        Me.XButton_pridruzi.UseVisualStyleBackColor = True
        '
        'GroupBox_sirovine
        '
        Me.GroupBox_sirovine.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_sirovine.Controls.Add(Me.XButton_razdruzi)
        Me.GroupBox_sirovine.Controls.Add(Me.Label_procenat_otpada)
        Me.GroupBox_sirovine.Controls.Add(Me.Label_odnos)
        Me.GroupBox_sirovine.Controls.Add(Me.XTextBox_procenat_otpada)
        Me.GroupBox_sirovine.Controls.Add(Me.XTextBox_odnos)
        Me.GroupBox_sirovine.Controls.Add(Me.ListBox_sirovine)
        Me.GroupBox_sirovine.Controls.Add(Me.XButton_pridruzi)
        Me.GroupBox_sirovine.Enabled = False
        Me.GroupBox_sirovine.Location = New System.Drawing.Point(558, 68)
        Me.GroupBox_sirovine.Name = "GroupBox_sirovine"
        Me.GroupBox_sirovine.Size = New System.Drawing.Size(257, 321)
        Me.GroupBox_sirovine.TabIndex = 9
        Me.GroupBox_sirovine.TabStop = False
        Me.GroupBox_sirovine.Text = "Pridruzivanje"
        '
        'XButton_razdruzi
        '
        Me.XButton_razdruzi.Location = New System.Drawing.Point(123, 274)
        Me.XButton_razdruzi.Name = "XButton_razdruzi"
        Me.XButton_razdruzi.Size = New System.Drawing.Size(117, 30)
        Me.XButton_razdruzi.TabIndex = 12
        Me.XButton_razdruzi.Text = "Razdruzi"
        Me.XButton_razdruzi.UseVisualStyleBackColor = True
        '
        'Label_procenat_otpada
        '
        Me.Label_procenat_otpada.AutoSize = True
        Me.Label_procenat_otpada.Location = New System.Drawing.Point(16, 189)
        Me.Label_procenat_otpada.Name = "Label_procenat_otpada"
        Me.Label_procenat_otpada.Size = New System.Drawing.Size(86, 13)
        Me.Label_procenat_otpada.TabIndex = 11
        Me.Label_procenat_otpada.Text = "Procenat otpada"
        '
        'Label_odnos
        '
        Me.Label_odnos.AutoSize = True
        Me.Label_odnos.Location = New System.Drawing.Point(16, 145)
        Me.Label_odnos.Name = "Label_odnos"
        Me.Label_odnos.Size = New System.Drawing.Size(38, 13)
        Me.Label_odnos.TabIndex = 10
        Me.Label_odnos.Text = "Odnos"
        '
        'XTextBox_procenat_otpada
        '
        Me.XTextBox_procenat_otpada.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.XTextBox_procenat_otpada.ForeColor = System.Drawing.Color.Black
        Me.XTextBox_procenat_otpada.Location = New System.Drawing.Point(19, 206)
        Me.XTextBox_procenat_otpada.Mandatory = True
        Me.XTextBox_procenat_otpada.Name = "XTextBox_procenat_otpada"
        Me.XTextBox_procenat_otpada.Size = New System.Drawing.Size(221, 20)
        Me.XTextBox_procenat_otpada.TabIndex = 9
        Me.XTextBox_procenat_otpada.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'XTextBox_odnos
        '
        Me.XTextBox_odnos.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.XTextBox_odnos.ForeColor = System.Drawing.Color.Black
        Me.XTextBox_odnos.Location = New System.Drawing.Point(18, 162)
        Me.XTextBox_odnos.Mandatory = True
        Me.XTextBox_odnos.Name = "XTextBox_odnos"
        Me.XTextBox_odnos.Size = New System.Drawing.Size(221, 20)
        Me.XTextBox_odnos.TabIndex = 8
        Me.XTextBox_odnos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'XButtonCancel
        '
        Me.XButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XButtonCancel.Location = New System.Drawing.Point(832, 122)
        Me.XButtonCancel.Name = "XButtonCancel"
        Me.XButtonCancel.Size = New System.Drawing.Size(134, 30)
        Me.XButtonCancel.TabIndex = 11
        Me.XButtonCancel.Text = "Odustani"
        Me.XButtonCancel.UseVisualStyleBackColor = True
        '
        'XButtonOK
        '
        Me.XButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XButtonOK.Location = New System.Drawing.Point(832, 73)
        Me.XButtonOK.Name = "XButtonOK"
        Me.XButtonOK.Size = New System.Drawing.Size(134, 43)
        Me.XButtonOK.TabIndex = 10
        Me.XButtonOK.Text = "Sacuvaj izmene"
        Me.XButtonOK.UseVisualStyleBackColor = True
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
        'XRadioButton_tip_kitlajsne
        '
        Me.XRadioButton_tip_kitlajsne.AutoSize = True
        Me.XRadioButton_tip_kitlajsne.Location = New System.Drawing.Point(18, 53)
        Me.XRadioButton_tip_kitlajsne.Name = "XRadioButton_tip_kitlajsne"
        Me.XRadioButton_tip_kitlajsne.Size = New System.Drawing.Size(64, 17)
        Me.XRadioButton_tip_kitlajsne.TabIndex = 2
        Me.XRadioButton_tip_kitlajsne.Text = "Kitlajsne"
        Me.XRadioButton_tip_kitlajsne.UseVisualStyleBackColor = True
        '
        'GroupBox_tipovi
        '
        Me.GroupBox_tipovi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_tipovi.Controls.Add(Me.XRadioButton_tip_kitlajsne)
        Me.GroupBox_tipovi.Controls.Add(Me.XRadioButton_tip_profili)
        Me.GroupBox_tipovi.Location = New System.Drawing.Point(558, 395)
        Me.GroupBox_tipovi.Name = "GroupBox_tipovi"
        Me.GroupBox_tipovi.Size = New System.Drawing.Size(257, 86)
        Me.GroupBox_tipovi.TabIndex = 13
        Me.GroupBox_tipovi.TabStop = False
        Me.GroupBox_tipovi.Text = "Tip elementa"
        '
        'PridruzivanjeSirovina
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(982, 519)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox_tipovi)
        Me.Controls.Add(Me.XButtonCancel)
        Me.Controls.Add(Me.XButtonOK)
        Me.Controls.Add(Me.GroupBox_sirovine)
        Me.Controls.Add(Me.Label_elementi)
        Me.Controls.Add(Me.ListView_elementi)
        Me.Controls.Add(Me.Label_grp_prof)
        Me.Controls.Add(Me.ComboBox_grp_prof)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MinimumSize = New System.Drawing.Size(984, 521)
        Me.Name = "PridruzivanjeSirovina"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Definisanje sirovina elemenata konstrukcije"
        Me.GroupBox_sirovine.ResumeLayout(False)
        Me.GroupBox_sirovine.PerformLayout()
        Me.GroupBox_tipovi.ResumeLayout(False)
        Me.GroupBox_tipovi.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboBox_grp_prof As OPP3CustomControls.xComboBox
    Friend WithEvents Label_grp_prof As System.Windows.Forms.Label
    Friend WithEvents ListView_elementi As System.Windows.Forms.ListView
    Friend WithEvents Label_elementi As System.Windows.Forms.Label
    Friend WithEvents ListBox_sirovine As OPP3CustomControls.xListBox
    Friend WithEvents XButton_pridruzi As OPP3CustomControls.xButton
    Friend WithEvents GroupBox_sirovine As System.Windows.Forms.GroupBox
    Friend WithEvents XButtonCancel As OPP3CustomControls.xButton
    Friend WithEvents XButtonOK As OPP3CustomControls.xButton
    Friend WithEvents Label_procenat_otpada As System.Windows.Forms.Label
    Friend WithEvents Label_odnos As System.Windows.Forms.Label
    Friend WithEvents XTextBox_procenat_otpada As OPP3CustomControls.xTextBox
    Friend WithEvents XTextBox_odnos As OPP3CustomControls.xTextBox
    Friend WithEvents XRadioButton_tip_profili As OPP3CustomControls.xRadioButton
    Friend WithEvents XRadioButton_tip_kitlajsne As OPP3CustomControls.xRadioButton
    Friend WithEvents GroupBox_tipovi As System.Windows.Forms.GroupBox
    Friend WithEvents XButton_razdruzi As OPP3CustomControls.xButton

End Class
