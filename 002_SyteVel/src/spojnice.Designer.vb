Imports System.ComponentModel
Partial Class spojnice
	Inherits ProfiliBazna
	
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Dim components As IContainer
	
	<System.Diagnostics.DebuggerStepThrough()> _
	Protected Overrides Sub InitializeComponent()

		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(spojnice))
		Me.txt_prep_rama1 = New OPP3CustomControls.xTextBox
		Me.txt_debljina = New OPP3CustomControls.xTextBox
		Me.txt_prep_rama2 = New OPP3CustomControls.xTextBox
		Me.txt_sirina = New OPP3CustomControls.xTextBox
		Me.Frame2.SuspendLayout
		Me.Frame1.SuspendLayout
		Me.label.SuspendLayout
		Me.Picture1.SuspendLayout
		Me.SuspendLayout
		'
		'chk_spojnica
		'
		Me.chk_spojnica.Enabled = false
		'
		'Picture1
		'
		Me.Picture1.BackgroundImage = CType(resources.GetObject("Picture1.BackgroundImage"),System.Drawing.Image)
		Me.Picture1.Controls.Add(Me.txt_prep_rama1)
		Me.Picture1.Controls.Add(Me.txt_debljina)
		Me.Picture1.Controls.Add(Me.txt_prep_rama2)
		Me.Picture1.Controls.Add(Me.txt_sirina)
		Me.Picture1.Controls.SetChildIndex(Me.st_objasnjenje, 0)
		Me.Picture1.Controls.SetChildIndex(Me.txt_sirina, 0)
		Me.Picture1.Controls.SetChildIndex(Me.txt_prep_rama2, 0)
		Me.Picture1.Controls.SetChildIndex(Me.txt_debljina, 0)
		Me.Picture1.Controls.SetChildIndex(Me.txt_prep_rama1, 0)
		'
		'Label8
		'
		Me.Label8.Location = New System.Drawing.Point(696, 105)
		'
		'txt_prep_rama1
		'
		Me.txt_prep_rama1.AcceptsReturn = true
		Me.txt_prep_rama1.BackColor = System.Drawing.Color.White
		Me.txt_prep_rama1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_prep_rama1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_prep_rama1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txt_prep_rama1.ForeColor = System.Drawing.Color.Black
		Me.txt_prep_rama1.Location = New System.Drawing.Point(96, 80)
		Me.txt_prep_rama1.Mandatory = true
		Me.txt_prep_rama1.MaxLength = 0
		Me.txt_prep_rama1.Name = "txt_prep_rama1"
        Me.txt_prep_rama1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_prep_rama1.Size = New System.Drawing.Size(41, 20)
		Me.txt_prep_rama1.TabIndex = 10
		Me.txt_prep_rama1.Text = "0"
		Me.txt_prep_rama1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txt_debljina
		'
		Me.txt_debljina.AcceptsReturn = true
		Me.txt_debljina.BackColor = System.Drawing.Color.White
		Me.txt_debljina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_debljina.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_debljina.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txt_debljina.ForeColor = System.Drawing.Color.Black
		Me.txt_debljina.Location = New System.Drawing.Point(88, 256)
		Me.txt_debljina.Mandatory = true
		Me.txt_debljina.MaxLength = 0
		Me.txt_debljina.Name = "txt_debljina"
        Me.txt_debljina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_debljina.Size = New System.Drawing.Size(41, 20)
        Me.txt_debljina.TabIndex = 8
        Me.txt_debljina.Text = "0"
        Me.txt_debljina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_prep_rama2
        '
        Me.txt_prep_rama2.AcceptsReturn = true
        Me.txt_prep_rama2.BackColor = System.Drawing.Color.White
        Me.txt_prep_rama2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_prep_rama2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_prep_rama2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txt_prep_rama2.ForeColor = System.Drawing.Color.Black
        Me.txt_prep_rama2.Location = New System.Drawing.Point(360, 80)
        Me.txt_prep_rama2.Mandatory = true
        Me.txt_prep_rama2.MaxLength = 0
        Me.txt_prep_rama2.Name = "txt_prep_rama2"
        Me.txt_prep_rama2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_prep_rama2.Size = New System.Drawing.Size(41, 20)
        Me.txt_prep_rama2.TabIndex = 11
        Me.txt_prep_rama2.Text = "0"
        Me.txt_prep_rama2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_sirina
        '
        Me.txt_sirina.AcceptsReturn = true
        Me.txt_sirina.BackColor = System.Drawing.Color.White
        Me.txt_sirina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_sirina.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_sirina.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txt_sirina.ForeColor = System.Drawing.Color.Black
        Me.txt_sirina.Location = New System.Drawing.Point(232, 56)
        Me.txt_sirina.Mandatory = true
        Me.txt_sirina.MaxLength = 0
        Me.txt_sirina.Name = "txt_sirina"
        Me.txt_sirina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_sirina.Size = New System.Drawing.Size(41, 20)
        Me.txt_sirina.TabIndex = 9
        Me.txt_sirina.Text = "0"
        Me.txt_sirina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'spojnice
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(894, 531)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "spojnice"
        Me.Text = "Spojnice"
        Me.Frame2.ResumeLayout(false)
        Me.Frame1.ResumeLayout(false)
        Me.Frame1.PerformLayout
        Me.label.ResumeLayout(false)
        Me.label.PerformLayout
        Me.Picture1.ResumeLayout(false)
        Me.Picture1.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
	Public WithEvents txt_prep_rama1 As OPP3CustomControls.xTextBox
	Public WithEvents txt_debljina As OPP3CustomControls.xTextBox
	Public WithEvents txt_prep_rama2 As OPP3CustomControls.xTextBox
	Public WithEvents txt_sirina As OPP3CustomControls.xTextBox
End Class
