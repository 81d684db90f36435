<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class tez_grupe
    Inherits LocalizedForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private WithEvents GroupBox1 As GroupBox
    Friend WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Friend WithEvents cmb_grp_prof As OPP3CustomControls.xComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents btn_unesi As OPP3CustomControls.xButton
    Friend WithEvents btn_odustani As OPP3CustomControls.xButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmb_grp_prof = New OPP3CustomControls.xComboBox
        Me.txt_naziv = New OPP3CustomControls.xTextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.DataGridView_tg = New System.Windows.Forms.DataGridView
        Me.btn_unesi = New OPP3CustomControls.xButton
        Me.btn_odustani = New OPP3CustomControls.xButton
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridView_tg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmb_grp_prof)
        Me.GroupBox1.Controls.Add(Me.txt_naziv)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(326, 120)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Osnovni podaci"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(208, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Serija profila"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(208, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Naziv"
        '
        'cmb_grp_prof
        '
        Me.cmb_grp_prof.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmb_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_grp_prof.Enabled = False
        Me.cmb_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.cmb_grp_prof.Location = New System.Drawing.Point(16, 80)
        Me.cmb_grp_prof.Name = "cmb_grp_prof"
        Me.cmb_grp_prof.Size = New System.Drawing.Size(294, 21)
        Me.cmb_grp_prof.Sorted = True
        Me.cmb_grp_prof.TabIndex = 1
        '
        'txt_naziv
        '
        Me.txt_naziv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_naziv.ForeColor = System.Drawing.Color.Black
        Me.txt_naziv.Location = New System.Drawing.Point(16, 40)
        Me.txt_naziv.Mandatory = True
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.Size = New System.Drawing.Size(294, 20)
        Me.txt_naziv.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.DataGridView_tg)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 136)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(326, 341)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Cene u bojama po kilogramu"
        '
        'DataGridView_tg
        '
        Me.DataGridView_tg.AllowUserToAddRows = False
        Me.DataGridView_tg.AllowUserToDeleteRows = False
        Me.DataGridView_tg.AllowUserToResizeRows = False
        Me.DataGridView_tg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridView_tg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView_tg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_tg.Location = New System.Drawing.Point(16, 25)
        Me.DataGridView_tg.Name = "DataGridView_tg"
        Me.DataGridView_tg.RowHeadersVisible = False
        Me.DataGridView_tg.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView_tg.Size = New System.Drawing.Size(294, 299)
        Me.DataGridView_tg.TabIndex = 17
        Me.DataGridView_tg.VirtualMode = True
        '
        'btn_unesi
        '
        Me.btn_unesi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_unesi.Location = New System.Drawing.Point(342, 12)
        Me.btn_unesi.Name = "btn_unesi"
        Me.btn_unesi.Size = New System.Drawing.Size(144, 30)
        Me.btn_unesi.TabIndex = 12
        Me.btn_unesi.Text = "Unesi Podatke"
        '
        'btn_odustani
        '
        Me.btn_odustani.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_odustani.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_odustani.Location = New System.Drawing.Point(342, 48)
        Me.btn_odustani.Name = "btn_odustani"
        Me.btn_odustani.Size = New System.Drawing.Size(144, 24)
        Me.btn_odustani.TabIndex = 13
        Me.btn_odustani.Text = "Odustani"
        '
        'tez_grupe
        '
        Me.AcceptButton = Me.btn_unesi
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btn_odustani
        Me.ClientSize = New System.Drawing.Size(497, 508)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_odustani)
        Me.Controls.Add(Me.btn_unesi)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.MinimumSize = New System.Drawing.Size(505, 516)
        Me.Name = "tez_grupe"
        Me.ShowInTaskbar = False
        Me.Text = "Postojece tezinske grupe"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DataGridView_tg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView_tg As System.Windows.Forms.DataGridView
End Class
