Partial Class DoradeRaster
    Inherits LocalizedForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents btnIzbaci As OPP3CustomControls.xButton
    Public WithEvents btnZatvori As OPP3CustomControls.xButton
    Public WithEvents btnUnesi As OPP3CustomControls.xButton
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Label_pridruzene_dorade As System.Windows.Forms.Label
    Public WithEvents Label_dostupne_dorade As System.Windows.Forms.Label
    Friend WithEvents Label_grp_prof As System.Windows.Forms.Label
    Friend WithEvents Label_rasteri As System.Windows.Forms.Label
    Public WithEvents combo_grp_prof As OPP3CustomControls.xComboBox
    Public WithEvents combo_rasteri As OPP3CustomControls.xComboBox
    Public WithEvents lstDosDorade As OPP3CustomControls.xListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents lstPridDorade As OPP3CustomControls.xListBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnIzbaci = New OPP3CustomControls.xButton()
        Me.btnZatvori = New OPP3CustomControls.xButton()
        Me.btnUnesi = New OPP3CustomControls.xButton()
        Me.lstDosDorade = New OPP3CustomControls.xListBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.Label_rasteri = New System.Windows.Forms.Label()
        Me.Label_grp_prof = New System.Windows.Forms.Label()
        Me.combo_rasteri = New OPP3CustomControls.xComboBox()
        Me.combo_grp_prof = New OPP3CustomControls.xComboBox()
        Me.Label_pridruzene_dorade = New System.Windows.Forms.Label()
        Me.Label_dostupne_dorade = New System.Windows.Forms.Label()
        Me.lstPridDorade = New OPP3CustomControls.xListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Frame1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnIzbaci
        '
        Me.btnIzbaci.BackColor = System.Drawing.SystemColors.Control
        Me.btnIzbaci.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnIzbaci.Enabled = False
        Me.btnIzbaci.FlatAppearance.BorderSize = 0
        Me.btnIzbaci.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIzbaci.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIzbaci.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnIzbaci.Image = My.Resources.Resources.left
        Me.btnIzbaci.Location = New System.Drawing.Point(270, 106)
        Me.btnIzbaci.Name = "btnIzbaci"
        Me.btnIzbaci.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnIzbaci.Size = New System.Drawing.Size(47, 41)
        Me.btnIzbaci.TabIndex = 8
        Me.btnIzbaci.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnIzbaci.UseVisualStyleBackColor = False
        '
        'btnZatvori
        '
        Me.btnZatvori.BackColor = System.Drawing.SystemColors.Control
        Me.btnZatvori.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnZatvori.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZatvori.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnZatvori.Location = New System.Drawing.Point(462, 380)
        Me.btnZatvori.Name = "btnZatvori"
        Me.btnZatvori.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnZatvori.Size = New System.Drawing.Size(152, 32)
        Me.btnZatvori.TabIndex = 6
        Me.btnZatvori.Text = "Zatvori dijalog"
        Me.btnZatvori.UseVisualStyleBackColor = False
        '
        'btnUnesi
        '
        Me.btnUnesi.BackColor = System.Drawing.SystemColors.Control
        Me.btnUnesi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnUnesi.Enabled = False
        Me.btnUnesi.FlatAppearance.BorderSize = 0
        Me.btnUnesi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUnesi.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUnesi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUnesi.Image = My.Resources.Resources.right
        Me.btnUnesi.Location = New System.Drawing.Point(270, 58)
        Me.btnUnesi.Name = "btnUnesi"
        Me.btnUnesi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnUnesi.Size = New System.Drawing.Size(47, 41)
        Me.btnUnesi.TabIndex = 5
        Me.btnUnesi.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnUnesi.UseVisualStyleBackColor = False
        '
        'lstDosDorade
        '
        Me.lstDosDorade.BackColor = System.Drawing.Color.White
        Me.lstDosDorade.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstDosDorade.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDosDorade.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstDosDorade.ItemHeight = 14
        Me.lstDosDorade.Location = New System.Drawing.Point(15, 44)
        Me.lstDosDorade.Name = "lstDosDorade"
        Me.lstDosDorade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstDosDorade.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstDosDorade.Size = New System.Drawing.Size(245, 228)
        Me.lstDosDorade.TabIndex = 2
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Label_rasteri)
        Me.Frame1.Controls.Add(Me.Label_grp_prof)
        Me.Frame1.Controls.Add(Me.combo_rasteri)
        Me.Frame1.Controls.Add(Me.combo_grp_prof)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(12, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(602, 72)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        '
        'Label_rasteri
        '
        Me.Label_rasteri.Location = New System.Drawing.Point(313, 16)
        Me.Label_rasteri.Name = "Label_rasteri"
        Me.Label_rasteri.Size = New System.Drawing.Size(232, 16)
        Me.Label_rasteri.TabIndex = 4
        Me.Label_rasteri.Text = "Rasteri"
        '
        'Label_grp_prof
        '
        Me.Label_grp_prof.Location = New System.Drawing.Point(16, 16)
        Me.Label_grp_prof.Name = "Label_grp_prof"
        Me.Label_grp_prof.Size = New System.Drawing.Size(208, 16)
        Me.Label_grp_prof.TabIndex = 3
        Me.Label_grp_prof.Text = "Serije profila"
        '
        'combo_rasteri
        '
        Me.combo_rasteri.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.combo_rasteri.Cursor = System.Windows.Forms.Cursors.Default
        Me.combo_rasteri.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_rasteri.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.combo_rasteri.ForeColor = System.Drawing.Color.Black
        Me.combo_rasteri.Location = New System.Drawing.Point(316, 32)
        Me.combo_rasteri.Name = "combo_rasteri"
        Me.combo_rasteri.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.combo_rasteri.Size = New System.Drawing.Size(271, 22)
        Me.combo_rasteri.Sorted = True
        Me.combo_rasteri.TabIndex = 2
        '
        'combo_grp_prof
        '
        Me.combo_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.combo_grp_prof.Cursor = System.Windows.Forms.Cursors.Default
        Me.combo_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_grp_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.combo_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.combo_grp_prof.Location = New System.Drawing.Point(16, 32)
        Me.combo_grp_prof.Name = "combo_grp_prof"
        Me.combo_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.combo_grp_prof.Size = New System.Drawing.Size(266, 22)
        Me.combo_grp_prof.Sorted = True
        Me.combo_grp_prof.TabIndex = 1
        '
        'Label_pridruzene_dorade
        '
        Me.Label_pridruzene_dorade.BackColor = System.Drawing.SystemColors.Control
        Me.Label_pridruzene_dorade.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_pridruzene_dorade.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_pridruzene_dorade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_pridruzene_dorade.Location = New System.Drawing.Point(322, 17)
        Me.Label_pridruzene_dorade.Name = "Label_pridruzene_dorade"
        Me.Label_pridruzene_dorade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_pridruzene_dorade.Size = New System.Drawing.Size(200, 24)
        Me.Label_pridruzene_dorade.TabIndex = 4
        Me.Label_pridruzene_dorade.Text = "Pridruzene dorade"
        Me.Label_pridruzene_dorade.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_dostupne_dorade
        '
        Me.Label_dostupne_dorade.BackColor = System.Drawing.SystemColors.Control
        Me.Label_dostupne_dorade.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_dostupne_dorade.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_dostupne_dorade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_dostupne_dorade.Location = New System.Drawing.Point(12, 17)
        Me.Label_dostupne_dorade.Name = "Label_dostupne_dorade"
        Me.Label_dostupne_dorade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_dostupne_dorade.Size = New System.Drawing.Size(192, 24)
        Me.Label_dostupne_dorade.TabIndex = 3
        Me.Label_dostupne_dorade.Text = "Dostupne dorade"
        Me.Label_dostupne_dorade.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstPridDorade
        '
        Me.lstPridDorade.BackColor = System.Drawing.Color.White
        Me.lstPridDorade.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstPridDorade.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPridDorade.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstPridDorade.ItemHeight = 14
        Me.lstPridDorade.Location = New System.Drawing.Point(325, 44)
        Me.lstPridDorade.Name = "lstPridDorade"
        Me.lstPridDorade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstPridDorade.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstPridDorade.Size = New System.Drawing.Size(262, 228)
        Me.lstPridDorade.TabIndex = 9
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstDosDorade)
        Me.GroupBox1.Controls.Add(Me.lstPridDorade)
        Me.GroupBox1.Controls.Add(Me.Label_dostupne_dorade)
        Me.GroupBox1.Controls.Add(Me.btnIzbaci)
        Me.GroupBox1.Controls.Add(Me.btnUnesi)
        Me.GroupBox1.Controls.Add(Me.Label_pridruzene_dorade)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 86)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(602, 288)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        '
        'DoradeRaster
        '
        Me.AcceptButton = Me.btnZatvori
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(626, 423)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnZatvori)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DoradeRaster"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pridruzivanje dorada rasterima"
        Me.Frame1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
