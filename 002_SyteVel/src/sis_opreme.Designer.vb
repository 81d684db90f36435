<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sis_opreme
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sis_opreme))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.btn_nova_oprema = New OPP3CustomControls.xButton
		Me.btn_zavrsi = New OPP3CustomControls.xButton
		Me.lstPridruzene = New OPP3CustomControls.xListBox
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.btn_podrazumevana = New OPP3CustomControls.xButton
		Me.btn_izbaci = New OPP3CustomControls.xButton
		Me.btn_unesi = New OPP3CustomControls.xButton
		Me.lstDostupne = New OPP3CustomControls.xListBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		Me.btn_nova_oprema.BackColor = System.Drawing.SystemColors.Control
		Me.btn_nova_oprema.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_nova_oprema.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_nova_oprema.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_nova_oprema.Location = New System.Drawing.Point(665, 52)
		Me.btn_nova_oprema.Name = "btn_nova_oprema"
		Me.btn_nova_oprema.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_nova_oprema.Size = New System.Drawing.Size(177, 31)
		Me.btn_nova_oprema.TabIndex = 9
		Me.btn_nova_oprema.Text = "Nova oprema"
		Me.btn_nova_oprema.UseVisualStyleBackColor = False
		Me.btn_zavrsi.BackColor = System.Drawing.SystemColors.Control
		Me.btn_zavrsi.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_zavrsi.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_zavrsi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_zavrsi.Location = New System.Drawing.Point(664, 13)
		Me.btn_zavrsi.Name = "btn_zavrsi"
		Me.btn_zavrsi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_zavrsi.Size = New System.Drawing.Size(177, 31)
		Me.btn_zavrsi.TabIndex = 8
		Me.btn_zavrsi.Text = "Zavrsi rad"
		Me.btn_zavrsi.UseVisualStyleBackColor = False
		Me.lstPridruzene.BackColor = System.Drawing.Color.White
		Me.lstPridruzene.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstPridruzene.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstPridruzene.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstPridruzene.ItemHeight = 14
		Me.lstPridruzene.Location = New System.Drawing.Point(355, 32)
		Me.lstPridruzene.Name = "lstPridruzene"
		Me.lstPridruzene.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstPridruzene.Size = New System.Drawing.Size(274, 298)
		Me.lstPridruzene.TabIndex = 5
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(btn_podrazumevana)
		Me.Frame1.Controls.Add(btn_izbaci)
		Me.Frame1.Controls.Add(lstPridruzene)
		Me.Frame1.Controls.Add(btn_unesi)
		Me.Frame1.Controls.Add(lstDostupne)
		Me.Frame1.Controls.Add(Label2)
		Me.Frame1.Controls.Add(Label1)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 8)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(644, 373)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.btn_podrazumevana.BackColor = System.Drawing.SystemColors.Control
		Me.btn_podrazumevana.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_podrazumevana.Enabled = False
		Me.btn_podrazumevana.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_podrazumevana.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_podrazumevana.Location = New System.Drawing.Point(355, 336)
		Me.btn_podrazumevana.Name = "btn_podrazumevana"
		Me.btn_podrazumevana.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_podrazumevana.Size = New System.Drawing.Size(274, 23)
		Me.btn_podrazumevana.TabIndex = 7
		Me.btn_podrazumevana.Text = "Podrazumevana oprema"
		Me.btn_podrazumevana.UseVisualStyleBackColor = False
		Me.btn_izbaci.BackColor = System.Drawing.SystemColors.Control
		Me.btn_izbaci.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_izbaci.Enabled = False
		Me.btn_izbaci.FlatAppearance.BorderSize = 0
		Me.btn_izbaci.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btn_izbaci.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_izbaci.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_izbaci.Image = My.Resources.Resources.left
		Me.btn_izbaci.Location = New System.Drawing.Point(299, 92)
		Me.btn_izbaci.Name = "btn_izbaci"
		Me.btn_izbaci.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_izbaci.Size = New System.Drawing.Size(50, 41)
		Me.btn_izbaci.TabIndex = 4
		Me.btn_izbaci.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btn_izbaci.UseVisualStyleBackColor = False
		Me.btn_unesi.BackColor = System.Drawing.SystemColors.Control
		Me.btn_unesi.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_unesi.Enabled = False
		Me.btn_unesi.FlatAppearance.BorderSize = 0
		Me.btn_unesi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btn_unesi.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_unesi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_unesi.Image = My.Resources.Resources.right
		Me.btn_unesi.Location = New System.Drawing.Point(299, 45)
		Me.btn_unesi.Name = "btn_unesi"
		Me.btn_unesi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_unesi.Size = New System.Drawing.Size(50, 41)
		Me.btn_unesi.TabIndex = 3
		Me.btn_unesi.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btn_unesi.UseVisualStyleBackColor = False
		Me.lstDostupne.BackColor = System.Drawing.Color.White
		Me.lstDostupne.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstDostupne.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstDostupne.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstDostupne.ItemHeight = 14
		Me.lstDostupne.Location = New System.Drawing.Point(16, 32)
		Me.lstDostupne.Name = "lstDostupne"
		Me.lstDostupne.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstDostupne.Size = New System.Drawing.Size(274, 326)
		Me.lstDostupne.TabIndex = 2
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(352, 16)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(176, 17)
		Me.Label2.TabIndex = 6
		Me.Label2.Text = "Pridruzene opreme"
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(16, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(184, 17)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Dostupne opreme"
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(854, 390)
		Me.ControlBox = False
		Me.Controls.Add(Me.btn_nova_oprema)
		Me.Controls.Add(Me.btn_zavrsi)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(158, 99)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "sis_opreme"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Pridruzivanje oprema konstrukcijama"
		Me.Frame1.ResumeLayout(False)
		Me.ResumeLayout(False)
		
	End Sub
	'UPGRADE_NOTE: Form overrides Dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents btn_nova_oprema As OPP3CustomControls.xButton
	Public WithEvents btn_zavrsi As OPP3CustomControls.xButton
	Public WithEvents lstPridruzene As OPP3CustomControls.xListBox
	Public WithEvents btn_podrazumevana As OPP3CustomControls.xButton
	Public WithEvents btn_izbaci As OPP3CustomControls.xButton
	Public WithEvents btn_unesi As OPP3CustomControls.xButton
	Public WithEvents lstDostupne As OPP3CustomControls.xListBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
#End Region 
End Class
