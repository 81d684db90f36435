Partial Class Folije
    Inherits LocalizedForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ButtonOK As OPP3CustomControls.xButton
    Friend WithEvents ButtonCancel As OPP3CustomControls.xButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label_grp_prof As System.Windows.Forms.Label
    Friend WithEvents ComboBox_grp_prof As OPP3CustomControls.xComboBox
    Friend WithEvents Label_naziv As System.Windows.Forms.Label
    Friend WithEvents TextBox_naziv As OPP3CustomControls.xTextBox
    Friend WithEvents TextBox_sifra As OPP3CustomControls.xTextBox
    Friend WithEvents Label_sifra As System.Windows.Forms.Label
    Friend WithEvents ComboBox_tip As OPP3CustomControls.xComboBox
    Friend WithEvents Label_tip As System.Windows.Forms.Label
    Friend WithEvents TextBox_cena As OPP3CustomControls.xTextBox
    Friend WithEvents XCheckBox_standardna As OPP3CustomControls.xCheckBox
    Friend WithEvents Label_cena As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ButtonOK = New OPP3CustomControls.xButton
        Me.ButtonCancel = New OPP3CustomControls.xButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.XCheckBox_standardna = New OPP3CustomControls.xCheckBox
        Me.TextBox_cena = New OPP3CustomControls.xTextBox
        Me.Label_cena = New System.Windows.Forms.Label
        Me.ComboBox_tip = New OPP3CustomControls.xComboBox
        Me.Label_tip = New System.Windows.Forms.Label
        Me.TextBox_sifra = New OPP3CustomControls.xTextBox
        Me.Label_sifra = New System.Windows.Forms.Label
        Me.TextBox_naziv = New OPP3CustomControls.xTextBox
        Me.Label_naziv = New System.Windows.Forms.Label
        Me.ComboBox_grp_prof = New OPP3CustomControls.xComboBox
        Me.Label_grp_prof = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(289, 13)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(112, 32)
        Me.ButtonOK.TabIndex = 10
        Me.ButtonOK.Text = "OK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(289, 56)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(112, 23)
        Me.ButtonCancel.TabIndex = 11
        Me.ButtonCancel.Text = "Cancel"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.XCheckBox_standardna)
        Me.GroupBox1.Controls.Add(Me.TextBox_cena)
        Me.GroupBox1.Controls.Add(Me.Label_cena)
        Me.GroupBox1.Controls.Add(Me.ComboBox_tip)
        Me.GroupBox1.Controls.Add(Me.Label_tip)
        Me.GroupBox1.Controls.Add(Me.TextBox_sifra)
        Me.GroupBox1.Controls.Add(Me.Label_sifra)
        Me.GroupBox1.Controls.Add(Me.TextBox_naziv)
        Me.GroupBox1.Controls.Add(Me.Label_naziv)
        Me.GroupBox1.Controls.Add(Me.ComboBox_grp_prof)
        Me.GroupBox1.Controls.Add(Me.Label_grp_prof)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(268, 284)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'XCheckBox_standardna
        '
        Me.XCheckBox_standardna.AutoSize = True
        Me.XCheckBox_standardna.Location = New System.Drawing.Point(14, 253)
        Me.XCheckBox_standardna.Name = "XCheckBox_standardna"
        Me.XCheckBox_standardna.Size = New System.Drawing.Size(81, 17)
        Me.XCheckBox_standardna.TabIndex = 10
        Me.XCheckBox_standardna.Text = "Standardna"
        Me.XCheckBox_standardna.UseVisualStyleBackColor = True
        '
        'TextBox_cena
        '
        Me.TextBox_cena.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.TextBox_cena.ForeColor = System.Drawing.Color.Black
        Me.TextBox_cena.Location = New System.Drawing.Point(14, 216)
        Me.TextBox_cena.Mandatory = True
        Me.TextBox_cena.Name = "TextBox_cena"
        Me.TextBox_cena.Size = New System.Drawing.Size(104, 20)
        Me.TextBox_cena.TabIndex = 9
        Me.TextBox_cena.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label_cena
        '
        Me.Label_cena.Location = New System.Drawing.Point(14, 200)
        Me.Label_cena.Name = "Label_cena"
        Me.Label_cena.Size = New System.Drawing.Size(168, 23)
        Me.Label_cena.TabIndex = 8
        Me.Label_cena.Text = "Cena"
        '
        'ComboBox_tip
        '
        Me.ComboBox_tip.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_tip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_tip.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_tip.Location = New System.Drawing.Point(14, 80)
        Me.ComboBox_tip.Name = "ComboBox_tip"
        Me.ComboBox_tip.Size = New System.Drawing.Size(152, 21)
        Me.ComboBox_tip.TabIndex = 3
        '
        'Label_tip
        '
        Me.Label_tip.Location = New System.Drawing.Point(14, 64)
        Me.Label_tip.Name = "Label_tip"
        Me.Label_tip.Size = New System.Drawing.Size(232, 23)
        Me.Label_tip.TabIndex = 2
        Me.Label_tip.Text = "Tip folije"
        '
        'TextBox_sifra
        '
        Me.TextBox_sifra.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.TextBox_sifra.ForeColor = System.Drawing.Color.Black
        Me.TextBox_sifra.Location = New System.Drawing.Point(14, 168)
        Me.TextBox_sifra.Mandatory = True
        Me.TextBox_sifra.Name = "TextBox_sifra"
        Me.TextBox_sifra.Size = New System.Drawing.Size(240, 20)
        Me.TextBox_sifra.TabIndex = 7
        '
        'Label_sifra
        '
        Me.Label_sifra.Location = New System.Drawing.Point(14, 152)
        Me.Label_sifra.Name = "Label_sifra"
        Me.Label_sifra.Size = New System.Drawing.Size(232, 23)
        Me.Label_sifra.TabIndex = 6
        Me.Label_sifra.Text = "Sifra"
        '
        'TextBox_naziv
        '
        Me.TextBox_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.TextBox_naziv.ForeColor = System.Drawing.Color.Black
        Me.TextBox_naziv.Location = New System.Drawing.Point(14, 128)
        Me.TextBox_naziv.Mandatory = True
        Me.TextBox_naziv.Name = "TextBox_naziv"
        Me.TextBox_naziv.Size = New System.Drawing.Size(240, 20)
        Me.TextBox_naziv.TabIndex = 5
        '
        'Label_naziv
        '
        Me.Label_naziv.Location = New System.Drawing.Point(14, 112)
        Me.Label_naziv.Name = "Label_naziv"
        Me.Label_naziv.Size = New System.Drawing.Size(240, 23)
        Me.Label_naziv.TabIndex = 4
        Me.Label_naziv.Text = "Naziv"
        '
        'ComboBox_grp_prof
        '
        Me.ComboBox_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_grp_prof.Location = New System.Drawing.Point(14, 32)
        Me.ComboBox_grp_prof.Name = "ComboBox_grp_prof"
        Me.ComboBox_grp_prof.Size = New System.Drawing.Size(240, 21)
        Me.ComboBox_grp_prof.Sorted = True
        Me.ComboBox_grp_prof.TabIndex = 1
        '
        'Label_grp_prof
        '
        Me.Label_grp_prof.Location = New System.Drawing.Point(14, 16)
        Me.Label_grp_prof.Name = "Label_grp_prof"
        Me.Label_grp_prof.Size = New System.Drawing.Size(232, 23)
        Me.Label_grp_prof.TabIndex = 0
        Me.Label_grp_prof.Text = "Serija profila"
        '
        'Folije
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(412, 304)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Folije"
        Me.ShowInTaskbar = False
        Me.Text = "Folije"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
