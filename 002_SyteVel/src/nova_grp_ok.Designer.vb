Option Strict Off
Option Explicit On

Partial Class nova_grp_ok
#Region "Windows Form Designer generated code "
    ' Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(nova_grp_ok))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn_odustani = New OPP3CustomControls.xButton
        Me.btn_unesi = New OPP3CustomControls.xButton
        Me.txt_sifra = New OPP3CustomControls.xTextBox
        Me.txt_naziv = New OPP3CustomControls.xTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btn_odustani
        '
        Me.btn_odustani.BackColor = System.Drawing.SystemColors.Control
        Me.btn_odustani.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_odustani.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_odustani.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_odustani.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_odustani.Location = New System.Drawing.Point(261, 117)
        Me.btn_odustani.Name = "btn_odustani"
        Me.btn_odustani.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_odustani.Size = New System.Drawing.Size(113, 32)
        Me.btn_odustani.TabIndex = 4
        Me.btn_odustani.Text = "Zatvori dijalog"
        Me.btn_odustani.UseVisualStyleBackColor = False
        '
        'btn_unesi
        '
        Me.btn_unesi.BackColor = System.Drawing.SystemColors.Control
        Me.btn_unesi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_unesi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_unesi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_unesi.Location = New System.Drawing.Point(142, 117)
        Me.btn_unesi.Name = "btn_unesi"
        Me.btn_unesi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_unesi.Size = New System.Drawing.Size(113, 33)
        Me.btn_unesi.TabIndex = 3
        Me.btn_unesi.Text = "Unesi grupu okova"
        Me.btn_unesi.UseVisualStyleBackColor = False
        '
        'txt_sifra
        '
        Me.txt_sifra.AcceptsReturn = True
        Me.txt_sifra.BackColor = System.Drawing.Color.White
        Me.txt_sifra.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_sifra.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_sifra.ForeColor = System.Drawing.Color.Black
        Me.txt_sifra.Location = New System.Drawing.Point(13, 68)
        Me.txt_sifra.MaxLength = 0
        Me.txt_sifra.Name = "txt_sifra"
        Me.txt_sifra.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_sifra.Size = New System.Drawing.Size(361, 20)
        Me.txt_sifra.TabIndex = 2
        '
        'txt_naziv
        '
        Me.txt_naziv.AcceptsReturn = True
        Me.txt_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_naziv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_naziv.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_naziv.ForeColor = System.Drawing.Color.Black
        Me.txt_naziv.Location = New System.Drawing.Point(13, 28)
        Me.txt_naziv.Mandatory = True
        Me.txt_naziv.MaxLength = 0
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_naziv.Size = New System.Drawing.Size(361, 20)
        Me.txt_naziv.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(13, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(216, 17)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Sifra grupe okova"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(13, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(216, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Naziv grupe okova"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nova_grp_ok
        '
        Me.AcceptButton = Me.btn_unesi
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btn_odustani
        Me.ClientSize = New System.Drawing.Size(386, 162)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_odustani)
        Me.Controls.Add(Me.btn_unesi)
        Me.Controls.Add(Me.txt_sifra)
        Me.Controls.Add(Me.txt_naziv)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "nova_grp_ok"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Nova grupa okova"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents btn_odustani As OPP3CustomControls.xButton
    Public WithEvents btn_unesi As OPP3CustomControls.xButton
    Public WithEvents txt_sifra As OPP3CustomControls.xTextBox
    Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Private components As System.ComponentModel.IContainer
#End Region
End Class
