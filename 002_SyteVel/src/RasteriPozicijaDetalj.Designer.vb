Partial Class RasteriPozicijaDetalj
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

    Friend WithEvents Button_OK As OPP3CustomControls.xButton
    Friend WithEvents Button_odustani As OPP3CustomControls.xButton
    Friend WithEvents Panel_textBoxContainer As System.Windows.Forms.Panel
    Friend WithEvents _grid_sifre As SourceGrid2.Grid
    Friend WithEvents _grid_cene As SourceGrid2.Grid
    Friend WithEvents Label_naziv As System.Windows.Forms.Label
    Friend WithEvents Label_sis_ram As System.Windows.Forms.Label
    Friend WithEvents RadioButton_cene As OPP3CustomControls.xRadioButton
    Friend WithEvents RadioButton_sifre As OPP3CustomControls.xRadioButton
    Public WithEvents combo_tip_pozicije As OPP3CustomControls.xComboBox
    Public WithEvents Label_tip_pozicije As System.Windows.Forms.Label
    Friend WithEvents Label_sis_staklo As System.Windows.Forms.Label
    Friend WithEvents Label_sis_krilo As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Button_OK = New OPP3CustomControls.xButton
        Me.Button_odustani = New OPP3CustomControls.xButton
        Me.Panel_textBoxContainer = New System.Windows.Forms.Panel
        Me._grid_sifre = New SourceGrid2.Grid
        Me._grid_cene = New SourceGrid2.Grid
        Me.Label_naziv = New System.Windows.Forms.Label
        Me.Label_sis_ram = New System.Windows.Forms.Label
        Me.RadioButton_cene = New OPP3CustomControls.xRadioButton
        Me.RadioButton_sifre = New OPP3CustomControls.xRadioButton
        Me.combo_tip_pozicije = New OPP3CustomControls.xComboBox
        Me.Label_tip_pozicije = New System.Windows.Forms.Label
        Me.Label_sis_staklo = New System.Windows.Forms.Label
        Me.Label_sis_krilo = New System.Windows.Forms.Label
        Me.Panel_textBoxContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button_OK
        '
        Me.Button_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_OK.Location = New System.Drawing.Point(777, 73)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(120, 32)
        Me.Button_OK.TabIndex = 6
        Me.Button_OK.Text = "Sacuvaj izmene"
        '
        'Button_odustani
        '
        Me.Button_odustani.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_odustani.Location = New System.Drawing.Point(777, 111)
        Me.Button_odustani.Name = "Button_odustani"
        Me.Button_odustani.Size = New System.Drawing.Size(120, 24)
        Me.Button_odustani.TabIndex = 10
        Me.Button_odustani.Text = "Odustani"
        '
        'Panel_textBoxContainer
        '
        Me.Panel_textBoxContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_textBoxContainer.AutoScroll = True
        Me.Panel_textBoxContainer.BackColor = System.Drawing.SystemColors.Control
        Me.Panel_textBoxContainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_textBoxContainer.Controls.Add(Me._grid_sifre)
        Me.Panel_textBoxContainer.Controls.Add(Me._grid_cene)
        Me.Panel_textBoxContainer.Location = New System.Drawing.Point(15, 73)
        Me.Panel_textBoxContainer.Name = "Panel_textBoxContainer"
        Me.Panel_textBoxContainer.Size = New System.Drawing.Size(753, 504)
        Me.Panel_textBoxContainer.TabIndex = 11
        '
        '_grid_sifre
        '
        Me._grid_sifre.AutoSizeMinHeight = 20
        Me._grid_sifre.AutoSizeMinWidth = 20
        Me._grid_sifre.AutoStretchColumnsToFitWidth = False
        Me._grid_sifre.AutoStretchRowsToFitHeight = False
        Me._grid_sifre.BackColor = System.Drawing.Color.White
        Me._grid_sifre.ContextMenuStyle = SourceGrid2.ContextMenuStyle.ColumnResize Or SourceGrid2.ContextMenuStyle.RowResize Or SourceGrid2.ContextMenuStyle.AutoSize Or SourceGrid2.ContextMenuStyle.ClearSelection Or SourceGrid2.ContextMenuStyle.CopyPasteSelection
        Me._grid_sifre.CustomSort = False
        Me._grid_sifre.Dock = System.Windows.Forms.DockStyle.Fill
        Me._grid_sifre.FocusStyle = SourceGrid2.FocusStyle.None
        Me._grid_sifre.GridToolTipActive = True
        Me._grid_sifre.Location = New System.Drawing.Point(0, 0)
        Me._grid_sifre.Name = "_grid_sifre"
        Me._grid_sifre.Size = New System.Drawing.Size(751, 502)
        Me._grid_sifre.SpecialKeys = SourceGrid2.GridSpecialKeys.Default
        Me._grid_sifre.TabIndex = 0
        Me._grid_sifre.Visible = False
        '
        '_grid_cene
        '
        Me._grid_cene.AutoSizeMinHeight = 20
        Me._grid_cene.AutoSizeMinWidth = 20
        Me._grid_cene.AutoStretchColumnsToFitWidth = False
        Me._grid_cene.AutoStretchRowsToFitHeight = False
        Me._grid_cene.BackColor = System.Drawing.Color.White
        Me._grid_cene.ContextMenuStyle = SourceGrid2.ContextMenuStyle.ColumnResize Or SourceGrid2.ContextMenuStyle.RowResize Or SourceGrid2.ContextMenuStyle.AutoSize Or SourceGrid2.ContextMenuStyle.ClearSelection Or SourceGrid2.ContextMenuStyle.CopyPasteSelection
        Me._grid_cene.CustomSort = False
        Me._grid_cene.Dock = System.Windows.Forms.DockStyle.Fill
        Me._grid_cene.FocusStyle = SourceGrid2.FocusStyle.None
        Me._grid_cene.GridToolTipActive = True
        Me._grid_cene.Location = New System.Drawing.Point(0, 0)
        Me._grid_cene.Name = "_grid_cene"
        Me._grid_cene.Size = New System.Drawing.Size(751, 502)
        Me._grid_cene.SpecialKeys = SourceGrid2.GridSpecialKeys.Default
        Me._grid_cene.TabIndex = 0
        '
        'Label_naziv
        '
        Me.Label_naziv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_naziv.Location = New System.Drawing.Point(16, 8)
        Me.Label_naziv.Name = "Label_naziv"
        Me.Label_naziv.Size = New System.Drawing.Size(885, 16)
        Me.Label_naziv.TabIndex = 12
        Me.Label_naziv.Text = "Label1"
        '
        'Label_sis_ram
        '
        Me.Label_sis_ram.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_sis_ram.Location = New System.Drawing.Point(16, 23)
        Me.Label_sis_ram.Name = "Label_sis_ram"
        Me.Label_sis_ram.Size = New System.Drawing.Size(877, 16)
        Me.Label_sis_ram.TabIndex = 13
        Me.Label_sis_ram.Text = "Label2"
        '
        'RadioButton_cene
        '
        Me.RadioButton_cene.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton_cene.Checked = True
        Me.RadioButton_cene.Location = New System.Drawing.Point(780, 148)
        Me.RadioButton_cene.Name = "RadioButton_cene"
        Me.RadioButton_cene.Size = New System.Drawing.Size(120, 24)
        Me.RadioButton_cene.TabIndex = 14
        Me.RadioButton_cene.TabStop = True
        Me.RadioButton_cene.Text = "Cene"
        '
        'RadioButton_sifre
        '
        Me.RadioButton_sifre.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton_sifre.Location = New System.Drawing.Point(780, 172)
        Me.RadioButton_sifre.Name = "RadioButton_sifre"
        Me.RadioButton_sifre.Size = New System.Drawing.Size(120, 24)
        Me.RadioButton_sifre.TabIndex = 15
        Me.RadioButton_sifre.Text = "Sifre"
        '
        'combo_tip_pozicije
        '
        Me.combo_tip_pozicije.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.combo_tip_pozicije.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.combo_tip_pozicije.Cursor = System.Windows.Forms.Cursors.Default
        Me.combo_tip_pozicije.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_tip_pozicije.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.combo_tip_pozicije.ForeColor = System.Drawing.Color.Black
        Me.combo_tip_pozicije.Location = New System.Drawing.Point(777, 234)
        Me.combo_tip_pozicije.Name = "combo_tip_pozicije"
        Me.combo_tip_pozicije.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.combo_tip_pozicije.Size = New System.Drawing.Size(120, 22)
        Me.combo_tip_pozicije.TabIndex = 16
        '
        'Label_tip_pozicije
        '
        Me.Label_tip_pozicije.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_tip_pozicije.BackColor = System.Drawing.SystemColors.Control
        Me.Label_tip_pozicije.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_tip_pozicije.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_tip_pozicije.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_tip_pozicije.Location = New System.Drawing.Point(774, 214)
        Me.Label_tip_pozicije.Name = "Label_tip_pozicije"
        Me.Label_tip_pozicije.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_tip_pozicije.Size = New System.Drawing.Size(111, 17)
        Me.Label_tip_pozicije.TabIndex = 17
        Me.Label_tip_pozicije.Text = "Tip pozicije"
        '
        'Label_sis_staklo
        '
        Me.Label_sis_staklo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_sis_staklo.Location = New System.Drawing.Point(16, 53)
        Me.Label_sis_staklo.Name = "Label_sis_staklo"
        Me.Label_sis_staklo.Size = New System.Drawing.Size(877, 16)
        Me.Label_sis_staklo.TabIndex = 19
        Me.Label_sis_staklo.Text = "Label4"
        '
        'Label_sis_krilo
        '
        Me.Label_sis_krilo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_sis_krilo.Location = New System.Drawing.Point(16, 38)
        Me.Label_sis_krilo.Name = "Label_sis_krilo"
        Me.Label_sis_krilo.Size = New System.Drawing.Size(885, 16)
        Me.Label_sis_krilo.TabIndex = 18
        Me.Label_sis_krilo.Text = "Label3"
        '
        'RasteriPozicijaDetalj
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(909, 588)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label_sis_staklo)
        Me.Controls.Add(Me.Label_sis_krilo)
        Me.Controls.Add(Me.combo_tip_pozicije)
        Me.Controls.Add(Me.Label_tip_pozicije)
        Me.Controls.Add(Me.RadioButton_sifre)
        Me.Controls.Add(Me.RadioButton_cene)
        Me.Controls.Add(Me.Label_sis_ram)
        Me.Controls.Add(Me.Label_naziv)
        Me.Controls.Add(Me.Panel_textBoxContainer)
        Me.Controls.Add(Me.Button_odustani)
        Me.Controls.Add(Me.Button_OK)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(504, 315)
        Me.Name = "RasteriPozicijaDetalj"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Rasteri cena roletni"
        Me.Panel_textBoxContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
