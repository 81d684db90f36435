<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KlijentskeVrsteOkova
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.XButton_promena = New OPP3CustomControls.xButton()
        Me.Label_grp_ok = New System.Windows.Forms.Label()
        Me.ComboBox_grp_ok = New OPP3CustomControls.xComboBox()
        Me.Label_klijent = New System.Windows.Forms.Label()
        Me.ComboBox_klijenti = New OPP3CustomControls.xComboBox()
        Me.XButton_sadrzaj = New OPP3CustomControls.xButton()
        Me.Label_pridruzene_vrste = New System.Windows.Forms.Label()
        Me.Label_dostupne_vrste = New System.Windows.Forms.Label()
        Me.btn_razdruzi = New OPP3CustomControls.xButton()
        Me.btn_pridruzi = New OPP3CustomControls.xButton()
        Me.ListBox_pridruzene_vrste = New OPP3CustomControls.xListBox()
        Me.ListBox_dostupne_vrste = New OPP3CustomControls.xListBox()
        Me.XButtonOK = New OPP3CustomControls.xButton()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.XButton_promena)
        Me.GroupBox1.Controls.Add(Me.Label_grp_ok)
        Me.GroupBox1.Controls.Add(Me.ComboBox_grp_ok)
        Me.GroupBox1.Controls.Add(Me.Label_klijent)
        Me.GroupBox1.Controls.Add(Me.ComboBox_klijenti)
        Me.GroupBox1.Controls.Add(Me.XButton_sadrzaj)
        Me.GroupBox1.Controls.Add(Me.Label_pridruzene_vrste)
        Me.GroupBox1.Controls.Add(Me.Label_dostupne_vrste)
        Me.GroupBox1.Controls.Add(Me.btn_razdruzi)
        Me.GroupBox1.Controls.Add(Me.btn_pridruzi)
        Me.GroupBox1.Controls.Add(Me.ListBox_pridruzene_vrste)
        Me.GroupBox1.Controls.Add(Me.ListBox_dostupne_vrste)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(517, 385)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'XButton_promena
        '
        Me.XButton_promena.Enabled = False
        Me.XButton_promena.Location = New System.Drawing.Point(291, 318)
        Me.XButton_promena.Name = "XButton_promena"
        Me.XButton_promena.Size = New System.Drawing.Size(208, 23)
        Me.XButton_promena.TabIndex = 12
        Me.XButton_promena.Text = "Promena podataka"
        Me.XButton_promena.UseVisualStyleBackColor = True
        '
        'Label_grp_ok
        '
        Me.Label_grp_ok.AutoSize = True
        Me.Label_grp_ok.Location = New System.Drawing.Point(16, 58)
        Me.Label_grp_ok.Name = "Label_grp_ok"
        Me.Label_grp_ok.Size = New System.Drawing.Size(69, 13)
        Me.Label_grp_ok.TabIndex = 3
        Me.Label_grp_ok.Text = "Grupa okova"
        '
        'ComboBox_grp_ok
        '
        Me.ComboBox_grp_ok.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_grp_ok.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_grp_ok.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_grp_ok.FormattingEnabled = True
        Me.ComboBox_grp_ok.Location = New System.Drawing.Point(19, 75)
        Me.ComboBox_grp_ok.Name = "ComboBox_grp_ok"
        Me.ComboBox_grp_ok.Size = New System.Drawing.Size(273, 21)
        Me.ComboBox_grp_ok.TabIndex = 4
        '
        'Label_klijent
        '
        Me.Label_klijent.AutoSize = True
        Me.Label_klijent.Location = New System.Drawing.Point(16, 17)
        Me.Label_klijent.Name = "Label_klijent"
        Me.Label_klijent.Size = New System.Drawing.Size(35, 13)
        Me.Label_klijent.TabIndex = 1
        Me.Label_klijent.Text = "Klijent"
        '
        'ComboBox_klijenti
        '
        Me.ComboBox_klijenti.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_klijenti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_klijenti.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_klijenti.FormattingEnabled = True
        Me.ComboBox_klijenti.Location = New System.Drawing.Point(19, 34)
        Me.ComboBox_klijenti.Name = "ComboBox_klijenti"
        Me.ComboBox_klijenti.Size = New System.Drawing.Size(273, 21)
        Me.ComboBox_klijenti.TabIndex = 2
        '
        'XButton_sadrzaj
        '
        Me.XButton_sadrzaj.Enabled = False
        Me.XButton_sadrzaj.Location = New System.Drawing.Point(291, 345)
        Me.XButton_sadrzaj.Name = "XButton_sadrzaj"
        Me.XButton_sadrzaj.Size = New System.Drawing.Size(208, 23)
        Me.XButton_sadrzaj.TabIndex = 11
        Me.XButton_sadrzaj.Text = "Promeni sadrzaj grupacije"
        Me.XButton_sadrzaj.UseVisualStyleBackColor = True
        '
        'Label_pridruzene_vrste
        '
        Me.Label_pridruzene_vrste.AutoSize = True
        Me.Label_pridruzene_vrste.Location = New System.Drawing.Point(288, 108)
        Me.Label_pridruzene_vrste.Name = "Label_pridruzene_vrste"
        Me.Label_pridruzene_vrste.Size = New System.Drawing.Size(199, 13)
        Me.Label_pridruzene_vrste.TabIndex = 9
        Me.Label_pridruzene_vrste.Text = "Klijentske modifikovane grupacije delova"
        '
        'Label_dostupne_vrste
        '
        Me.Label_dostupne_vrste.AutoSize = True
        Me.Label_dostupne_vrste.Location = New System.Drawing.Point(16, 108)
        Me.Label_dostupne_vrste.Name = "Label_dostupne_vrste"
        Me.Label_dostupne_vrste.Size = New System.Drawing.Size(134, 13)
        Me.Label_dostupne_vrste.TabIndex = 5
        Me.Label_dostupne_vrste.Text = "Dostupne grupacije delova"
        '
        'btn_razdruzi
        '
        Me.btn_razdruzi.BackColor = System.Drawing.SystemColors.Control
        Me.btn_razdruzi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_razdruzi.FlatAppearance.BorderSize = 0
        Me.btn_razdruzi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_razdruzi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_razdruzi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_razdruzi.Image = My.Resources.Resources.left
        Me.btn_razdruzi.Location = New System.Drawing.Point(237, 172)
        Me.btn_razdruzi.Name = "btn_razdruzi"
        Me.btn_razdruzi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_razdruzi.Size = New System.Drawing.Size(45, 40)
        Me.btn_razdruzi.TabIndex = 8
        Me.btn_razdruzi.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_razdruzi.UseVisualStyleBackColor = False
        '
        'btn_pridruzi
        '
        Me.btn_pridruzi.BackColor = System.Drawing.SystemColors.Control
        Me.btn_pridruzi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_pridruzi.FlatAppearance.BorderSize = 0
        Me.btn_pridruzi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_pridruzi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_pridruzi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_pridruzi.Image = My.Resources.Resources.right
        Me.btn_pridruzi.Location = New System.Drawing.Point(237, 127)
        Me.btn_pridruzi.Name = "btn_pridruzi"
        Me.btn_pridruzi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_pridruzi.Size = New System.Drawing.Size(45, 40)
        Me.btn_pridruzi.TabIndex = 7
        Me.btn_pridruzi.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_pridruzi.UseVisualStyleBackColor = False
        '
        'ListBox_pridruzene_vrste
        '
        Me.ListBox_pridruzene_vrste.BackColor = System.Drawing.Color.White
        Me.ListBox_pridruzene_vrste.FormattingEnabled = True
        Me.ListBox_pridruzene_vrste.Location = New System.Drawing.Point(291, 127)
        Me.ListBox_pridruzene_vrste.Name = "ListBox_pridruzene_vrste"
        Me.ListBox_pridruzene_vrste.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox_pridruzene_vrste.Size = New System.Drawing.Size(208, 186)
        Me.ListBox_pridruzene_vrste.TabIndex = 10
        '
        'ListBox_dostupne_vrste
        '
        Me.ListBox_dostupne_vrste.BackColor = System.Drawing.Color.White
        Me.ListBox_dostupne_vrste.FormattingEnabled = True
        Me.ListBox_dostupne_vrste.Location = New System.Drawing.Point(19, 127)
        Me.ListBox_dostupne_vrste.Name = "ListBox_dostupne_vrste"
        Me.ListBox_dostupne_vrste.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox_dostupne_vrste.Size = New System.Drawing.Size(208, 238)
        Me.ListBox_dostupne_vrste.TabIndex = 6
        '
        'XButtonOK
        '
        Me.XButtonOK.Location = New System.Drawing.Point(543, 12)
        Me.XButtonOK.Name = "XButtonOK"
        Me.XButtonOK.Size = New System.Drawing.Size(122, 36)
        Me.XButtonOK.TabIndex = 12
        Me.XButtonOK.Text = "Zavrsi rad"
        Me.XButtonOK.UseVisualStyleBackColor = True
        '
        'XButton_promena
        '
        Me.XButton_promena.Enabled = False
        Me.XButton_promena.Location = New System.Drawing.Point(291, 318)
        Me.XButton_promena.Name = "XButton_promena"
        Me.XButton_promena.Size = New System.Drawing.Size(208, 23)
        Me.XButton_promena.TabIndex = 12
        Me.XButton_promena.Text = "Promena podataka"
        Me.XButton_promena.UseVisualStyleBackColor = True
        '
        'KlijentskeVrsteOkova
        '
        Me.AcceptButton = Me.XButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(679, 404)
        Me.ControlBox = False
        Me.Controls.Add(Me.XButtonOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "KlijentskeVrsteOkova"
        Me.ShowInTaskbar = False
        Me.Text = "KlijentskeVrsteOkova"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ListBox_pridruzene_vrste As OPP3CustomControls.xListBox
    Friend WithEvents ListBox_dostupne_vrste As OPP3CustomControls.xListBox
    Friend WithEvents XButton_sadrzaj As OPP3CustomControls.xButton
    Friend WithEvents Label_pridruzene_vrste As System.Windows.Forms.Label
    Friend WithEvents Label_dostupne_vrste As System.Windows.Forms.Label
    Public WithEvents btn_razdruzi As OPP3CustomControls.xButton
    Public WithEvents btn_pridruzi As OPP3CustomControls.xButton
    Friend WithEvents XButtonOK As OPP3CustomControls.xButton
    Friend WithEvents Label_klijent As System.Windows.Forms.Label
    Friend WithEvents ComboBox_klijenti As OPP3CustomControls.xComboBox
    Friend WithEvents Label_grp_ok As System.Windows.Forms.Label
    Friend WithEvents ComboBox_grp_ok As OPP3CustomControls.xComboBox
    Friend WithEvents XButton_promena As OPP3CustomControls.xButton
End Class
