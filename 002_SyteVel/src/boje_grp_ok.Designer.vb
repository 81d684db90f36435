<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class boje_grp_ok
    Inherits LocalizedForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents btnIzbaci As OPP3CustomControls.xButton
    Public WithEvents btnZatvori As OPP3CustomControls.xButton
    Public WithEvents btnUnesi As OPP3CustomControls.xButton
    Public WithEvents lstBoje As OPP3CustomControls.xListBox
    Public WithEvents cmbGrp_prof As OPP3CustomControls.xComboBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DataGridView_boje As System.Windows.Forms.DataGridView
    Public WithEvents btnCancel As OPP3CustomControls.xButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(boje_grp_ok))
        Me.btnIzbaci = New OPP3CustomControls.xButton
        Me.btnZatvori = New OPP3CustomControls.xButton
        Me.btnUnesi = New OPP3CustomControls.xButton
        Me.lstBoje = New OPP3CustomControls.xListBox
        Me.cmbGrp_prof = New OPP3CustomControls.xComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.DataGridView_boje = New System.Windows.Forms.DataGridView
        Me.btnCancel = New OPP3CustomControls.xButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        CType(Me.DataGridView_boje, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.btnIzbaci.Location = New System.Drawing.Point(249, 146)
        Me.btnIzbaci.Name = "btnIzbaci"
        Me.btnIzbaci.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnIzbaci.Size = New System.Drawing.Size(54, 46)
        Me.btnIzbaci.TabIndex = 9
        Me.btnIzbaci.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnIzbaci.UseVisualStyleBackColor = False
        '
        'btnZatvori
        '
        Me.btnZatvori.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnZatvori.BackColor = System.Drawing.SystemColors.Control
        Me.btnZatvori.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnZatvori.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZatvori.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnZatvori.Location = New System.Drawing.Point(611, 400)
        Me.btnZatvori.Name = "btnZatvori"
        Me.btnZatvori.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnZatvori.Size = New System.Drawing.Size(160, 32)
        Me.btnZatvori.TabIndex = 7
        Me.btnZatvori.Text = "Promeni podatke"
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
        Me.btnUnesi.Location = New System.Drawing.Point(249, 95)
        Me.btnUnesi.Name = "btnUnesi"
        Me.btnUnesi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnUnesi.Size = New System.Drawing.Size(54, 45)
        Me.btnUnesi.TabIndex = 6
        Me.btnUnesi.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnUnesi.UseVisualStyleBackColor = False
        '
        'lstBoje
        '
        Me.lstBoje.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstBoje.BackColor = System.Drawing.Color.White
        Me.lstBoje.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstBoje.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstBoje.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstBoje.ItemHeight = 14
        Me.lstBoje.Location = New System.Drawing.Point(17, 75)
        Me.lstBoje.Name = "lstBoje"
        Me.lstBoje.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstBoje.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstBoje.Size = New System.Drawing.Size(226, 270)
        Me.lstBoje.TabIndex = 2
        '
        'cmbGrp_prof
        '
        Me.cmbGrp_prof.BackColor = System.Drawing.Color.White
        Me.cmbGrp_prof.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbGrp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGrp_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGrp_prof.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbGrp_prof.Location = New System.Drawing.Point(17, 32)
        Me.cmbGrp_prof.Mandatory = False
        Me.cmbGrp_prof.Name = "cmbGrp_prof"
        Me.cmbGrp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbGrp_prof.Size = New System.Drawing.Size(226, 22)
        Me.cmbGrp_prof.Sorted = True
        Me.cmbGrp_prof.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(306, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(423, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Pridruzene boje"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(14, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(214, 15)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Dostupne boje"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 14)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Serija profila"
        '
        'DataGridView_boje
        '
        Me.DataGridView_boje.AllowUserToAddRows = False
        Me.DataGridView_boje.AllowUserToDeleteRows = False
        Me.DataGridView_boje.AllowUserToResizeRows = False
        Me.DataGridView_boje.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView_boje.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView_boje.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_boje.Location = New System.Drawing.Point(309, 75)
        Me.DataGridView_boje.Name = "DataGridView_boje"
        Me.DataGridView_boje.RowHeadersVisible = False
        Me.DataGridView_boje.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView_boje.Size = New System.Drawing.Size(434, 298)
        Me.DataGridView_boje.TabIndex = 16
        Me.DataGridView_boje.VirtualMode = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(471, 400)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(133, 32)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Text = "Odustani"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lstBoje)
        Me.GroupBox1.Controls.Add(Me.DataGridView_boje)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmbGrp_prof)
        Me.GroupBox1.Controls.Add(Me.btnUnesi)
        Me.GroupBox1.Controls.Add(Me.btnIzbaci)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(759, 388)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        '
        'boje_grp_ok
        '
        Me.AcceptButton = Me.btnZatvori
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(782, 444)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnZatvori)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(790, 471)
        Me.Name = "boje_grp_ok"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pridruzivanje boja serijama profila"
        CType(Me.DataGridView_boje, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
