<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RasteriRoletniDetalj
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
    Friend WithEvents Button_OK As OPP3CustomControls.xButton
    Friend WithEvents Button_odustani As OPP3CustomControls.xButton
    Friend WithEvents Panel_textBoxContainer As System.Windows.Forms.Panel
    Friend WithEvents Label_naziv As System.Windows.Forms.Label
    Friend WithEvents Label_sis_roletni As System.Windows.Forms.Label
    Friend WithEvents RadioButton_cene As OPP3CustomControls.xRadioButton
    Friend WithEvents RadioButton_sifre As OPP3CustomControls.xRadioButton
    Friend WithEvents _grid_cene As SourceGrid2.Grid
    Friend WithEvents _grid_sifre As SourceGrid2.Grid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Button_OK = New OPP3CustomControls.xButton
        Me.Button_odustani = New OPP3CustomControls.xButton
        Me.Panel_textBoxContainer = New System.Windows.Forms.Panel
        Me._grid_cene = New SourceGrid2.Grid
        Me._grid_sifre = New SourceGrid2.Grid
        Me.Label_naziv = New System.Windows.Forms.Label
        Me.Label_sis_roletni = New System.Windows.Forms.Label
        Me.RadioButton_cene = New OPP3CustomControls.xRadioButton
        Me.RadioButton_sifre = New OPP3CustomControls.xRadioButton
        Me.Panel_textBoxContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button_OK
        '
        Me.Button_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_OK.Location = New System.Drawing.Point(750, 56)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(120, 24)
        Me.Button_OK.TabIndex = 6
        Me.Button_OK.Text = "Sacuvaj izmene"
        '
        'Button_odustani
        '
        Me.Button_odustani.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_odustani.Location = New System.Drawing.Point(750, 88)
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
        Me.Panel_textBoxContainer.Controls.Add(Me._grid_cene)
        Me.Panel_textBoxContainer.Controls.Add(Me._grid_sifre)
        Me.Panel_textBoxContainer.Location = New System.Drawing.Point(12, 56)
        Me.Panel_textBoxContainer.Name = "Panel_textBoxContainer"
        Me.Panel_textBoxContainer.Size = New System.Drawing.Size(724, 453)
        Me.Panel_textBoxContainer.TabIndex = 11
        '
        '_grid_cene
        '
        Me._grid_cene.AutoSizeMinHeight = 20
        Me._grid_cene.AutoSizeMinWidth = 20
        Me._grid_cene.AutoStretchColumnsToFitWidth = False
        Me._grid_cene.AutoStretchRowsToFitHeight = False
        Me._grid_cene.BackColor = System.Drawing.Color.White
        Me._grid_cene.ContextMenuStyle = SourceGrid2.ContextMenuStyle.ClipboardStandard
        Me._grid_cene.CustomSort = False
        Me._grid_cene.Dock = System.Windows.Forms.DockStyle.Fill
        Me._grid_cene.FocusStyle = SourceGrid2.FocusStyle.None
        Me._grid_cene.GridToolTipActive = True
        Me._grid_cene.Location = New System.Drawing.Point(0, 0)
        Me._grid_cene.Name = "_grid_cene"
        Me._grid_cene.Size = New System.Drawing.Size(722, 451)
        Me._grid_cene.SpecialKeys = SourceGrid2.GridSpecialKeys.Default
        Me._grid_cene.TabIndex = 0
        '
        '_grid_sifre
        '
        Me._grid_sifre.AutoSizeMinHeight = 20
        Me._grid_sifre.AutoSizeMinWidth = 20
        Me._grid_sifre.AutoStretchColumnsToFitWidth = False
        Me._grid_sifre.AutoStretchRowsToFitHeight = False
        Me._grid_sifre.BackColor = System.Drawing.Color.White
        Me._grid_sifre.ContextMenuStyle = SourceGrid2.ContextMenuStyle.ClipboardStandard
        Me._grid_sifre.CustomSort = False
        Me._grid_sifre.Dock = System.Windows.Forms.DockStyle.Fill
        Me._grid_sifre.FocusStyle = SourceGrid2.FocusStyle.None
        Me._grid_sifre.GridToolTipActive = True
        Me._grid_sifre.Location = New System.Drawing.Point(0, 0)
        Me._grid_sifre.Name = "_grid_sifre"
        Me._grid_sifre.Size = New System.Drawing.Size(722, 451)
        Me._grid_sifre.SpecialKeys = SourceGrid2.GridSpecialKeys.Default
        Me._grid_sifre.TabIndex = 0
        Me._grid_sifre.Visible = False
        '
        'Label_naziv
        '
        Me.Label_naziv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_naziv.Location = New System.Drawing.Point(16, 8)
        Me.Label_naziv.Name = "Label_naziv"
        Me.Label_naziv.Size = New System.Drawing.Size(856, 16)
        Me.Label_naziv.TabIndex = 12
        Me.Label_naziv.Text = "Label1"
        '
        'Label_sis_roletni
        '
        Me.Label_sis_roletni.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_sis_roletni.Location = New System.Drawing.Point(16, 24)
        Me.Label_sis_roletni.Name = "Label_sis_roletni"
        Me.Label_sis_roletni.Size = New System.Drawing.Size(848, 16)
        Me.Label_sis_roletni.TabIndex = 13
        Me.Label_sis_roletni.Text = "Label2"
        '
        'RadioButton_cene
        '
        Me.RadioButton_cene.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton_cene.Checked = True
        Me.RadioButton_cene.Location = New System.Drawing.Point(758, 128)
        Me.RadioButton_cene.Name = "RadioButton_cene"
        Me.RadioButton_cene.Size = New System.Drawing.Size(120, 24)
        Me.RadioButton_cene.TabIndex = 14
        Me.RadioButton_cene.TabStop = True
        Me.RadioButton_cene.Text = "Cene"
        '
        'RadioButton_sifre
        '
        Me.RadioButton_sifre.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton_sifre.Location = New System.Drawing.Point(758, 152)
        Me.RadioButton_sifre.Name = "RadioButton_sifre"
        Me.RadioButton_sifre.Size = New System.Drawing.Size(120, 24)
        Me.RadioButton_sifre.TabIndex = 15
        Me.RadioButton_sifre.Text = "Sifre"
        '
        'RasteriRoletniDetalj
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(880, 541)
        Me.ControlBox = False
        Me.Controls.Add(Me.RadioButton_sifre)
        Me.Controls.Add(Me.RadioButton_cene)
        Me.Controls.Add(Me.Label_sis_roletni)
        Me.Controls.Add(Me.Label_naziv)
        Me.Controls.Add(Me.Panel_textBoxContainer)
        Me.Controls.Add(Me.Button_odustani)
        Me.Controls.Add(Me.Button_OK)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(504, 248)
        Me.Name = "RasteriRoletniDetalj"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Rasteri cena roletni"
        Me.Panel_textBoxContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    
    
End Class
