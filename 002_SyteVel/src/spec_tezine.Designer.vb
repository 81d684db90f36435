Partial Class spec_tezine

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

#Region " Component Designer generated code "

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmb_grp_prof = New OPP3CustomControls.xComboBox
        Me.btn_zatvori = New OPP3CustomControls.xButton
        Me.DataGridView_tezine = New System.Windows.Forms.DataGridView
        Me.ButtonCancel = New OPP3CustomControls.xButton
        CType(Me.DataGridView_tezine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(216, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Serija profila"
        '
        'cmb_grp_prof
        '
        Me.cmb_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.cmb_grp_prof.Location = New System.Drawing.Point(16, 24)
        Me.cmb_grp_prof.Name = "cmb_grp_prof"
        Me.cmb_grp_prof.Size = New System.Drawing.Size(245, 21)
        Me.cmb_grp_prof.Sorted = True
        Me.cmb_grp_prof.TabIndex = 1
        '
        'btn_zatvori
        '
        Me.btn_zatvori.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_zatvori.Location = New System.Drawing.Point(421, 51)
        Me.btn_zatvori.Name = "btn_zatvori"
        Me.btn_zatvori.Size = New System.Drawing.Size(133, 35)
        Me.btn_zatvori.TabIndex = 12
        Me.btn_zatvori.Text = "Sacuvaj izmene"
        '
        'DataGridView_tezine
        '
        Me.DataGridView_tezine.AllowUserToAddRows = False
        Me.DataGridView_tezine.AllowUserToDeleteRows = False
        Me.DataGridView_tezine.AllowUserToResizeRows = False
        Me.DataGridView_tezine.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView_tezine.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView_tezine.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_tezine.Location = New System.Drawing.Point(16, 51)
        Me.DataGridView_tezine.Name = "DataGridView_tezine"
        Me.DataGridView_tezine.RowHeadersVisible = False
        Me.DataGridView_tezine.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView_tezine.Size = New System.Drawing.Size(396, 322)
        Me.DataGridView_tezine.TabIndex = 18
        Me.DataGridView_tezine.VirtualMode = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(421, 92)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(133, 24)
        Me.ButtonCancel.TabIndex = 19
        Me.ButtonCancel.Text = "Odustani"
        '
        'spec_tezine
        '
        Me.AcceptButton = Me.btn_zatvori
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(563, 394)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.DataGridView_tezine)
        Me.Controls.Add(Me.btn_zatvori)
        Me.Controls.Add(Me.cmb_grp_prof)
        Me.Controls.Add(Me.Label1)
        Me.MinimumSize = New System.Drawing.Size(571, 402)
        Me.Name = "spec_tezine"
        Me.ShowInTaskbar = False
        Me.Text = "Specificne tezine profila"
        CType(Me.DataGridView_tezine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn_zatvori As OPP3CustomControls.xButton
    Friend WithEvents cmb_grp_prof As OPP3CustomControls.xComboBox
    Friend WithEvents DataGridView_tezine As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonCancel As OPP3CustomControls.xButton

#End Region

End Class
