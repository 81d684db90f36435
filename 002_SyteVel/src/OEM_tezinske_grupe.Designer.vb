<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OEM_tezinske_grupe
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridView_elementi = New System.Windows.Forms.DataGridView()
        Me.btn_obrisi = New OPP3CustomControls.xButton()
        Me.btn_promeni = New OPP3CustomControls.xButton()
        Me.btn_novi = New OPP3CustomControls.xButton()
        Me.XButtonOK = New OPP3CustomControls.xButton()
        Me.Label_grp_prof = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.XComboBox1 = New OPP3CustomControls.xComboBox()
        CType(Me.DataGridView_elementi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView_elementi
        '
        Me.DataGridView_elementi.AllowUserToAddRows = False
        Me.DataGridView_elementi.AllowUserToDeleteRows = False
        Me.DataGridView_elementi.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DataGridView_elementi.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView_elementi.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView_elementi.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView_elementi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_elementi.GridColor = System.Drawing.Color.LightGray
        Me.DataGridView_elementi.Location = New System.Drawing.Point(12, 70)
        Me.DataGridView_elementi.MultiSelect = False
        Me.DataGridView_elementi.Name = "DataGridView_elementi"
        Me.DataGridView_elementi.RowHeadersVisible = False
        Me.DataGridView_elementi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView_elementi.Size = New System.Drawing.Size(313, 366)
        Me.DataGridView_elementi.TabIndex = 65
        Me.DataGridView_elementi.VirtualMode = True
        '
        'btn_obrisi
        '
        Me.btn_obrisi.BackColor = System.Drawing.SystemColors.Control
        Me.btn_obrisi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_obrisi.Enabled = False
        Me.btn_obrisi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_obrisi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_obrisi.Location = New System.Drawing.Point(341, 146)
        Me.btn_obrisi.Name = "btn_obrisi"
        Me.btn_obrisi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_obrisi.Size = New System.Drawing.Size(144, 32)
        Me.btn_obrisi.TabIndex = 64
        Me.btn_obrisi.Text = "Obrisi"
        Me.btn_obrisi.UseVisualStyleBackColor = False
        '
        'btn_promeni
        '
        Me.btn_promeni.BackColor = System.Drawing.SystemColors.Control
        Me.btn_promeni.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_promeni.Enabled = False
        Me.btn_promeni.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_promeni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_promeni.Location = New System.Drawing.Point(341, 108)
        Me.btn_promeni.Name = "btn_promeni"
        Me.btn_promeni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_promeni.Size = New System.Drawing.Size(144, 32)
        Me.btn_promeni.TabIndex = 63
        Me.btn_promeni.Text = "Promeni podatke"
        Me.btn_promeni.UseVisualStyleBackColor = False
        '
        'btn_novi
        '
        Me.btn_novi.BackColor = System.Drawing.SystemColors.Control
        Me.btn_novi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_novi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_novi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_novi.Location = New System.Drawing.Point(341, 70)
        Me.btn_novi.Name = "btn_novi"
        Me.btn_novi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_novi.Size = New System.Drawing.Size(144, 32)
        Me.btn_novi.TabIndex = 62
        Me.btn_novi.Text = "Novi"
        Me.btn_novi.UseVisualStyleBackColor = False
        '
        'XButtonOK
        '
        Me.XButtonOK.BackColor = System.Drawing.SystemColors.Control
        Me.XButtonOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.XButtonOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XButtonOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.XButtonOK.Location = New System.Drawing.Point(341, 404)
        Me.XButtonOK.Name = "XButtonOK"
        Me.XButtonOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.XButtonOK.Size = New System.Drawing.Size(144, 32)
        Me.XButtonOK.TabIndex = 67
        Me.XButtonOK.Text = "Zatvori dijalog"
        Me.XButtonOK.UseVisualStyleBackColor = False
        '
        'Label_grp_prof
        '
        Me.Label_grp_prof.AutoSize = True
        Me.Label_grp_prof.Location = New System.Drawing.Point(12, 13)
        Me.Label_grp_prof.Name = "Label_grp_prof"
        Me.Label_grp_prof.Size = New System.Drawing.Size(64, 13)
        Me.Label_grp_prof.TabIndex = 68
        Me.Label_grp_prof.Text = "Serije profila"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 69
        Me.Label2.Text = "Tezinske grupe"
        '
        'XComboBox1
        '
        Me.XComboBox1.BackColor = System.Drawing.Color.White
        Me.XComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.XComboBox1.ForeColor = System.Drawing.Color.Black
        Me.XComboBox1.FormattingEnabled = True
        Me.XComboBox1.Location = New System.Drawing.Point(15, 30)
        Me.XComboBox1.Mandatory = False
        Me.XComboBox1.Name = "XComboBox1"
        Me.XComboBox1.Size = New System.Drawing.Size(310, 21)
        Me.XComboBox1.TabIndex = 70
        '
        'OEM_tezinske_grupe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(500, 451)
        Me.ControlBox = False
        Me.Controls.Add(Me.XComboBox1)
        Me.Controls.Add(Me.DataGridView_elementi)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label_grp_prof)
        Me.Controls.Add(Me.XButtonOK)
        Me.Controls.Add(Me.btn_obrisi)
        Me.Controls.Add(Me.btn_promeni)
        Me.Controls.Add(Me.btn_novi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximumSize = New System.Drawing.Size(506, 476)
        Me.MinimumSize = New System.Drawing.Size(506, 476)
        Me.Name = "OEM_tezinske_grupe"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Tezinske grupe"
        CType(Me.DataGridView_elementi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView_elementi As System.Windows.Forms.DataGridView
    Public WithEvents btn_obrisi As OPP3CustomControls.xButton
    Public WithEvents btn_promeni As OPP3CustomControls.xButton
    Public WithEvents btn_novi As OPP3CustomControls.xButton
    Public WithEvents XButtonOK As OPP3CustomControls.xButton
    Friend WithEvents Label_grp_prof As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents XComboBox1 As OPP3CustomControls.xComboBox

End Class
