<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Legenda
#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Legenda))
        Me.btn_zavrsi = New OPP3CustomControls.xButton()
        Me.lst_profili = New System.Windows.Forms.ListView()
        Me.btn_unesi = New OPP3CustomControls.xButton()
        Me.GroupBox_filtriranje = New System.Windows.Forms.GroupBox()
        Me.CheckBox_11 = New OPP3CustomControls.xCheckBox()
        Me.CheckBox_8 = New OPP3CustomControls.xCheckBox()
        Me.CheckBox_7 = New OPP3CustomControls.xCheckBox()
        Me.CheckBox_6 = New OPP3CustomControls.xCheckBox()
        Me.CheckBox_5 = New OPP3CustomControls.xCheckBox()
        Me.CheckBox_10 = New OPP3CustomControls.xCheckBox()
        Me.CheckBox_9 = New OPP3CustomControls.xCheckBox()
        Me.CheckBox_4 = New OPP3CustomControls.xCheckBox()
        Me.CheckBox_3 = New OPP3CustomControls.xCheckBox()
        Me.CheckBox_2 = New OPP3CustomControls.xCheckBox()
        Me.CheckBox_1 = New OPP3CustomControls.xCheckBox()
        Me.CheckBox_0 = New OPP3CustomControls.xCheckBox()
        Me.GroupBox_filtriranje.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_zavrsi
        '
        Me.btn_zavrsi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_zavrsi.BackColor = System.Drawing.SystemColors.Control
        Me.btn_zavrsi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_zavrsi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_zavrsi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_zavrsi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_zavrsi.Location = New System.Drawing.Point(346, 395)
        Me.btn_zavrsi.Name = "btn_zavrsi"
        Me.btn_zavrsi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_zavrsi.Size = New System.Drawing.Size(261, 27)
        Me.btn_zavrsi.TabIndex = 2
        Me.btn_zavrsi.Text = "Zatvori dijalog"
        Me.btn_zavrsi.UseVisualStyleBackColor = False
        '
        'lst_profili
        '
        Me.lst_profili.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lst_profili.FullRowSelect = True
        Me.lst_profili.GridLines = True
        Me.lst_profili.HideSelection = False
        Me.lst_profili.Location = New System.Drawing.Point(8, 16)
        Me.lst_profili.MultiSelect = False
        Me.lst_profili.Name = "lst_profili"
        Me.lst_profili.Size = New System.Drawing.Size(321, 406)
        Me.lst_profili.TabIndex = 3
        Me.lst_profili.UseCompatibleStateImageBehavior = False
        Me.lst_profili.View = System.Windows.Forms.View.Details
        '
        'btn_unesi
        '
        Me.btn_unesi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_unesi.Enabled = False
        Me.btn_unesi.Location = New System.Drawing.Point(345, 355)
        Me.btn_unesi.Name = "btn_unesi"
        Me.btn_unesi.Size = New System.Drawing.Size(262, 34)
        Me.btn_unesi.TabIndex = 4
        Me.btn_unesi.Text = "Unesi u formulu"
        '
        'GroupBox_filtriranje
        '
        Me.GroupBox_filtriranje.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_filtriranje.Controls.Add(Me.CheckBox_11)
        Me.GroupBox_filtriranje.Controls.Add(Me.CheckBox_8)
        Me.GroupBox_filtriranje.Controls.Add(Me.CheckBox_7)
        Me.GroupBox_filtriranje.Controls.Add(Me.CheckBox_6)
        Me.GroupBox_filtriranje.Controls.Add(Me.CheckBox_5)
        Me.GroupBox_filtriranje.Controls.Add(Me.CheckBox_10)
        Me.GroupBox_filtriranje.Controls.Add(Me.CheckBox_9)
        Me.GroupBox_filtriranje.Controls.Add(Me.CheckBox_4)
        Me.GroupBox_filtriranje.Controls.Add(Me.CheckBox_3)
        Me.GroupBox_filtriranje.Controls.Add(Me.CheckBox_2)
        Me.GroupBox_filtriranje.Controls.Add(Me.CheckBox_1)
        Me.GroupBox_filtriranje.Controls.Add(Me.CheckBox_0)
        Me.GroupBox_filtriranje.Enabled = False
        Me.GroupBox_filtriranje.Location = New System.Drawing.Point(345, 16)
        Me.GroupBox_filtriranje.Name = "GroupBox_filtriranje"
        Me.GroupBox_filtriranje.Size = New System.Drawing.Size(262, 201)
        Me.GroupBox_filtriranje.TabIndex = 5
        Me.GroupBox_filtriranje.TabStop = False
        Me.GroupBox_filtriranje.Text = "Filtriranje"
        '
        'CheckBox_11
        '
        Me.CheckBox_11.AutoSize = True
        Me.CheckBox_11.Location = New System.Drawing.Point(141, 155)
        Me.CheckBox_11.Name = "CheckBox_11"
        Me.CheckBox_11.Size = New System.Drawing.Size(62, 18)
        Me.CheckBox_11.TabIndex = 11
        Me.CheckBox_11.Text = "Obrade"
        Me.CheckBox_11.UseVisualStyleBackColor = True
        '
        'CheckBox_8
        '
        Me.CheckBox_8.AutoSize = True
        Me.CheckBox_8.Location = New System.Drawing.Point(141, 83)
        Me.CheckBox_8.Name = "CheckBox_8"
        Me.CheckBox_8.Size = New System.Drawing.Size(64, 18)
        Me.CheckBox_8.TabIndex = 10
        Me.CheckBox_8.Text = "Opreme"
        Me.CheckBox_8.UseVisualStyleBackColor = True
        '
        'CheckBox_7
        '
        Me.CheckBox_7.AutoSize = True
        Me.CheckBox_7.Location = New System.Drawing.Point(141, 59)
        Me.CheckBox_7.Name = "CheckBox_7"
        Me.CheckBox_7.Size = New System.Drawing.Size(89, 18)
        Me.CheckBox_7.TabIndex = 9
        Me.CheckBox_7.Text = "Dodatni profil"
        Me.CheckBox_7.UseVisualStyleBackColor = True
        '
        'CheckBox_6
        '
        Me.CheckBox_6.AutoSize = True
        Me.CheckBox_6.Location = New System.Drawing.Point(141, 35)
        Me.CheckBox_6.Name = "CheckBox_6"
        Me.CheckBox_6.Size = New System.Drawing.Size(68, 18)
        Me.CheckBox_6.TabIndex = 8
        Me.CheckBox_6.Text = "Ojacanje"
        Me.CheckBox_6.UseVisualStyleBackColor = True
        '
        'CheckBox_5
        '
        Me.CheckBox_5.AutoSize = True
        Me.CheckBox_5.Location = New System.Drawing.Point(17, 155)
        Me.CheckBox_5.Name = "CheckBox_5"
        Me.CheckBox_5.Size = New System.Drawing.Size(50, 18)
        Me.CheckBox_5.TabIndex = 7
        Me.CheckBox_5.Text = "Profil"
        Me.CheckBox_5.UseVisualStyleBackColor = True
        '
        'CheckBox_10
        '
        Me.CheckBox_10.AutoSize = True
        Me.CheckBox_10.Location = New System.Drawing.Point(141, 131)
        Me.CheckBox_10.Name = "CheckBox_10"
        Me.CheckBox_10.Size = New System.Drawing.Size(102, 18)
        Me.CheckBox_10.TabIndex = 6
        Me.CheckBox_10.Text = "Radna vremena"
        Me.CheckBox_10.UseVisualStyleBackColor = True
        '
        'CheckBox_9
        '
        Me.CheckBox_9.AutoSize = True
        Me.CheckBox_9.Location = New System.Drawing.Point(141, 107)
        Me.CheckBox_9.Name = "CheckBox_9"
        Me.CheckBox_9.Size = New System.Drawing.Size(62, 18)
        Me.CheckBox_9.TabIndex = 5
        Me.CheckBox_9.Text = "Doplate"
        Me.CheckBox_9.UseVisualStyleBackColor = True
        '
        'CheckBox_4
        '
        Me.CheckBox_4.AutoSize = True
        Me.CheckBox_4.Location = New System.Drawing.Point(17, 131)
        Me.CheckBox_4.Name = "CheckBox_4"
        Me.CheckBox_4.Size = New System.Drawing.Size(62, 18)
        Me.CheckBox_4.TabIndex = 4
        Me.CheckBox_4.Text = "Roletne"
        Me.CheckBox_4.UseVisualStyleBackColor = True
        '
        'CheckBox_3
        '
        Me.CheckBox_3.AutoSize = True
        Me.CheckBox_3.Location = New System.Drawing.Point(17, 107)
        Me.CheckBox_3.Name = "CheckBox_3"
        Me.CheckBox_3.Size = New System.Drawing.Size(55, 18)
        Me.CheckBox_3.TabIndex = 3
        Me.CheckBox_3.Text = "Staklo"
        Me.CheckBox_3.UseVisualStyleBackColor = True
        '
        'CheckBox_2
        '
        Me.CheckBox_2.AutoSize = True
        Me.CheckBox_2.Location = New System.Drawing.Point(17, 83)
        Me.CheckBox_2.Name = "CheckBox_2"
        Me.CheckBox_2.Size = New System.Drawing.Size(47, 18)
        Me.CheckBox_2.TabIndex = 2
        Me.CheckBox_2.Text = "Krilo"
        Me.CheckBox_2.UseVisualStyleBackColor = True
        '
        'CheckBox_1
        '
        Me.CheckBox_1.AutoSize = True
        Me.CheckBox_1.Location = New System.Drawing.Point(17, 59)
        Me.CheckBox_1.Name = "CheckBox_1"
        Me.CheckBox_1.Size = New System.Drawing.Size(47, 18)
        Me.CheckBox_1.TabIndex = 1
        Me.CheckBox_1.Text = "Ram"
        Me.CheckBox_1.UseVisualStyleBackColor = True
        '
        'CheckBox_0
        '
        Me.CheckBox_0.AutoSize = True
        Me.CheckBox_0.Location = New System.Drawing.Point(17, 35)
        Me.CheckBox_0.Name = "CheckBox_0"
        Me.CheckBox_0.Size = New System.Drawing.Size(62, 18)
        Me.CheckBox_0.TabIndex = 0
        Me.CheckBox_0.Text = "Pozicija"
        Me.CheckBox_0.UseVisualStyleBackColor = True
        '
        'Legenda
        '
        Me.AcceptButton = Me.btn_unesi
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btn_zavrsi
        Me.ClientSize = New System.Drawing.Size(624, 434)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox_filtriranje)
        Me.Controls.Add(Me.btn_unesi)
        Me.Controls.Add(Me.lst_profili)
        Me.Controls.Add(Me.btn_zavrsi)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(626, 436)
        Me.Name = "Legenda"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Legenda formula"
        Me.GroupBox_filtriranje.ResumeLayout(False)
        Me.GroupBox_filtriranje.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
	Public WithEvents btn_zavrsi As OPP3CustomControls.xButton
	Friend WithEvents lst_profili As System.Windows.Forms.ListView
	Friend WithEvents GroupBox_filtriranje As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_8 As OPP3CustomControls.xCheckBox
    Friend WithEvents CheckBox_7 As OPP3CustomControls.xCheckBox
    Friend WithEvents CheckBox_6 As OPP3CustomControls.xCheckBox
    Friend WithEvents CheckBox_5 As OPP3CustomControls.xCheckBox
    Friend WithEvents CheckBox_10 As OPP3CustomControls.xCheckBox
    Friend WithEvents CheckBox_9 As OPP3CustomControls.xCheckBox
    Friend WithEvents CheckBox_4 As OPP3CustomControls.xCheckBox
    Friend WithEvents CheckBox_3 As OPP3CustomControls.xCheckBox
    Friend WithEvents CheckBox_2 As OPP3CustomControls.xCheckBox
    Friend WithEvents CheckBox_1 As OPP3CustomControls.xCheckBox
    Friend WithEvents CheckBox_0 As OPP3CustomControls.xCheckBox
    Friend WithEvents CheckBox_11 As OPP3CustomControls.xCheckBox
    Friend WithEvents btn_unesi As OPP3CustomControls.xButton
#End Region
End Class
