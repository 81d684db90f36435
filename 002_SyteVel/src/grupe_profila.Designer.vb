Option Strict Off
Option Explicit On
Partial Class grupe_profila
#Region "Windows Form Designer generated code "
	Private components As System.ComponentModel.IContainer
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(grupe_profila))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.btn_odustani = New OPP3CustomControls.xButton
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.txt_naziv = New OPP3CustomControls.xTextBox
		Me.btn_unesi = New OPP3CustomControls.xButton
		Me.Label5 = New System.Windows.Forms.Label
		Me.label1 = New System.Windows.Forms.Label
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		Me.btn_odustani.BackColor = System.Drawing.SystemColors.Control
		Me.btn_odustani.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_odustani.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btn_odustani.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_odustani.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_odustani.Location = New System.Drawing.Point(256, 72)
		Me.btn_odustani.Name = "btn_odustani"
		Me.btn_odustani.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_odustani.Size = New System.Drawing.Size(113, 25)
		Me.btn_odustani.TabIndex = 5
		Me.btn_odustani.Text = "Odustani"
		Me.btn_odustani.UseVisualStyleBackColor = False
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.txt_naziv)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 8)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(233, 56)
		Me.Frame1.TabIndex = 1
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Naziv serije profila"
		Me.txt_naziv.AcceptsReturn = True
		Me.txt_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.txt_naziv.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_naziv.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_naziv.ForeColor = System.Drawing.Color.Black
		Me.txt_naziv.Location = New System.Drawing.Point(16, 24)
		Me.txt_naziv.Mandatory = True
		Me.txt_naziv.MaxLength = 0
		Me.txt_naziv.Name = "txt_naziv"
		Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_naziv.Size = New System.Drawing.Size(201, 20)
		Me.txt_naziv.TabIndex = 2
		Me.btn_unesi.BackColor = System.Drawing.SystemColors.Control
		Me.btn_unesi.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_unesi.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_unesi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_unesi.Location = New System.Drawing.Point(256, 13)
		Me.btn_unesi.Name = "btn_unesi"
		Me.btn_unesi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_unesi.Size = New System.Drawing.Size(113, 51)
		Me.btn_unesi.TabIndex = 0
		Me.btn_unesi.Text = "Unesi novu seriju"
		Me.btn_unesi.UseVisualStyleBackColor = False
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.Label5.Location = New System.Drawing.Point(16, 72)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(104, 17)
		Me.Label5.TabIndex = 4
		Me.Label5.Text = "NAPOMENA"
		Me.label1.BackColor = System.Drawing.SystemColors.Control
		Me.label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.label1.Location = New System.Drawing.Point(16, 88)
		Me.label1.Name = "label1"
		Me.label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.label1.Size = New System.Drawing.Size(225, 40)
		Me.label1.TabIndex = 3
		Me.label1.Text = "Nakon unosa nove serije morate definisati boje koje se koriste u ovoj seriji prof" & _
			"ila"
        Me.AcceptButton = Me.btn_unesi
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btn_odustani
        Me.ClientSize = New System.Drawing.Size(378, 135)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_odustani)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.btn_unesi)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "grupe_profila"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Serija profila"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

	End Sub
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Public WithEvents btn_odustani As OPP3CustomControls.xButton
	Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents btn_unesi As OPP3CustomControls.xButton
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents label1 As System.Windows.Forms.Label
	Public ToolTip1 As System.Windows.Forms.ToolTip
#End Region
End Class
