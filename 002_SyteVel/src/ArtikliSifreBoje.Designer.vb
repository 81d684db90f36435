<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ArtikliSifreBoje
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ButtonOK As OPP3CustomControls.xButton
    Friend WithEvents ButtonCancel As OPP3CustomControls.xButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grid_sifre As SourceGrid2.Grid
    Friend WithEvents ComboBox_boja As OPP3CustomControls.xComboBox
    Friend WithEvents Label_boja As System.Windows.Forms.Label
    Friend WithEvents ComboBox_tip_artikla As OPP3CustomControls.xComboBox
    Friend WithEvents Label_tip_artikla As System.Windows.Forms.Label
    Friend WithEvents ComboBox_grp_prof As OPP3CustomControls.xComboBox
    Friend WithEvents Label_grp_prof As System.Windows.Forms.Label
    Friend WithEvents Label_sifre As System.Windows.Forms.Label
    Friend WithEvents TextBox_broj_rekorda As OPP3CustomControls.xTextBox
    Friend WithEvents Label_broj_rekorda As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ButtonOK = New OPP3CustomControls.xButton
        Me.ButtonCancel = New OPP3CustomControls.xButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ComboBox_boja = New OPP3CustomControls.xComboBox
        Me.Label_boja = New System.Windows.Forms.Label
        Me.ComboBox_tip_artikla = New OPP3CustomControls.xComboBox
        Me.Label_tip_artikla = New System.Windows.Forms.Label
        Me.ComboBox_grp_prof = New OPP3CustomControls.xComboBox
        Me.Label_grp_prof = New System.Windows.Forms.Label
        Me.grid_sifre = New SourceGrid2.Grid
        Me.Label_sifre = New System.Windows.Forms.Label
        Me.TextBox_broj_rekorda = New OPP3CustomControls.xTextBox
        Me.Label_broj_rekorda = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.ButtonOK.Location = New System.Drawing.Point(448, 16)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(128, 32)
        Me.ButtonOK.TabIndex = 0
        Me.ButtonOK.Text = "OK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(448, 56)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(128, 23)
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.Text = "Cancel"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ComboBox_boja)
        Me.GroupBox1.Controls.Add(Me.Label_boja)
        Me.GroupBox1.Controls.Add(Me.ComboBox_tip_artikla)
        Me.GroupBox1.Controls.Add(Me.Label_tip_artikla)
        Me.GroupBox1.Controls.Add(Me.ComboBox_grp_prof)
        Me.GroupBox1.Controls.Add(Me.Label_grp_prof)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 168)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'ComboBox_boja
        '
        Me.ComboBox_boja.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_boja.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_boja.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_boja.Location = New System.Drawing.Point(16, 120)
        Me.ComboBox_boja.Name = "ComboBox_boja"
        Me.ComboBox_boja.Size = New System.Drawing.Size(248, 21)
        Me.ComboBox_boja.Sorted = True
        Me.ComboBox_boja.TabIndex = 5
        '
        'Label_boja
        '
        Me.Label_boja.Location = New System.Drawing.Point(16, 104)
        Me.Label_boja.Name = "Label_boja"
        Me.Label_boja.Size = New System.Drawing.Size(248, 16)
        Me.Label_boja.TabIndex = 4
        Me.Label_boja.Text = "Boja"
        '
        'ComboBox_tip_artikla
        '
        Me.ComboBox_tip_artikla.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_tip_artikla.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_tip_artikla.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_tip_artikla.Location = New System.Drawing.Point(16, 80)
        Me.ComboBox_tip_artikla.Name = "ComboBox_tip_artikla"
        Me.ComboBox_tip_artikla.Size = New System.Drawing.Size(248, 21)
        Me.ComboBox_tip_artikla.Sorted = True
        Me.ComboBox_tip_artikla.TabIndex = 3
        '
        'Label_tip_artikla
        '
        Me.Label_tip_artikla.Location = New System.Drawing.Point(16, 64)
        Me.Label_tip_artikla.Name = "Label_tip_artikla"
        Me.Label_tip_artikla.Size = New System.Drawing.Size(248, 16)
        Me.Label_tip_artikla.TabIndex = 2
        Me.Label_tip_artikla.Text = "Tip artikla"
        '
        'ComboBox_grp_prof
        '
        Me.ComboBox_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_grp_prof.Location = New System.Drawing.Point(16, 40)
        Me.ComboBox_grp_prof.Name = "ComboBox_grp_prof"
        Me.ComboBox_grp_prof.Size = New System.Drawing.Size(248, 21)
        Me.ComboBox_grp_prof.Sorted = True
        Me.ComboBox_grp_prof.TabIndex = 1
        '
        'Label_grp_prof
        '
        Me.Label_grp_prof.Location = New System.Drawing.Point(16, 24)
        Me.Label_grp_prof.Name = "Label_grp_prof"
        Me.Label_grp_prof.Size = New System.Drawing.Size(248, 16)
        Me.Label_grp_prof.TabIndex = 0
        Me.Label_grp_prof.Text = "Serija profila"
        '
        'grid_sifre
        '
        Me.grid_sifre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grid_sifre.AutoSizeMinHeight = 20
        Me.grid_sifre.AutoSizeMinWidth = 20
        Me.grid_sifre.AutoStretchColumnsToFitWidth = False
        Me.grid_sifre.AutoStretchRowsToFitHeight = False
        Me.grid_sifre.BackColor = System.Drawing.Color.White
        Me.grid_sifre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grid_sifre.ContextMenuStyle = CType(31, SourceGrid2.ContextMenuStyle)
        Me.grid_sifre.CustomSort = True
        Me.grid_sifre.FocusStyle = CType(1, SourceGrid2.FocusStyle)
        Me.grid_sifre.GridToolTipActive = True
        Me.grid_sifre.Location = New System.Drawing.Point(8, 208)
        Me.grid_sifre.Name = "grid_sifre"
        Me.grid_sifre.Size = New System.Drawing.Size(568, 256)
        Me.grid_sifre.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grid_sifre.TabIndex = 3
        '
        'Label_sifre
        '
        Me.Label_sifre.Location = New System.Drawing.Point(8, 192)
        Me.Label_sifre.Name = "Label_sifre"
        Me.Label_sifre.Size = New System.Drawing.Size(248, 16)
        Me.Label_sifre.TabIndex = 4
        Me.Label_sifre.Text = "Sifre"
        '
        'TextBox_broj_rekorda
        '
        Me.TextBox_broj_rekorda.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_broj_rekorda.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_broj_rekorda.Location = New System.Drawing.Point(520, 478)
        Me.TextBox_broj_rekorda.Name = "TextBox_broj_rekorda"
        Me.TextBox_broj_rekorda.ReadOnly = True
        Me.TextBox_broj_rekorda.Size = New System.Drawing.Size(56, 13)
        Me.TextBox_broj_rekorda.TabIndex = 5
        Me.TextBox_broj_rekorda.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label_broj_rekorda
        '
        Me.Label_broj_rekorda.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_broj_rekorda.Location = New System.Drawing.Point(288, 472)
        Me.Label_broj_rekorda.Name = "Label_broj_rekorda"
        Me.Label_broj_rekorda.Size = New System.Drawing.Size(224, 23)
        Me.Label_broj_rekorda.TabIndex = 6
        Me.Label_broj_rekorda.Text = "Artikala: "
        Me.Label_broj_rekorda.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ArtikliSifreBoje
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(584, 520)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label_broj_rekorda)
        Me.Controls.Add(Me.TextBox_broj_rekorda)
        Me.Controls.Add(Me.Label_sifre)
        Me.Controls.Add(Me.grid_sifre)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.MinimumSize = New System.Drawing.Size(592, 528)
        Me.Name = "ArtikliSifreBoje"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Sifre artikala u boji"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
