<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class produzetak
#Region "Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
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
	
	Public WithEvents txt_vid_sirina As OPP3CustomControls.xTextBox
    Public WithEvents txt_debljina As OPP3CustomControls.xTextBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Protected Overloads Overrides Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(produzetak))
        Me.txt_vid_sirina = New OPP3CustomControls.xTextBox()
        Me.txt_debljina = New OPP3CustomControls.xTextBox()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.label.SuspendLayout()
        Me.Picture1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chk_prosirenje
        '
        Me.chk_prosirenje.Enabled = False
        '
        'Picture1
        '
        Me.Picture1.BackgroundImage = CType(resources.GetObject("Picture1.BackgroundImage"), System.Drawing.Image)
        Me.Picture1.Controls.Add(Me.txt_debljina)
        Me.Picture1.Controls.Add(Me.txt_vid_sirina)
        Me.Picture1.Controls.SetChildIndex(Me.txt_vid_sirina, 0)
        Me.Picture1.Controls.SetChildIndex(Me.st_objasnjenje, 0)
        Me.Picture1.Controls.SetChildIndex(Me.txt_debljina, 0)
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(696, 105)
        '
        'txt_vid_sirina
        '
        Me.txt_vid_sirina.AcceptsReturn = True
        Me.txt_vid_sirina.BackColor = System.Drawing.Color.White
        Me.txt_vid_sirina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_vid_sirina.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_vid_sirina.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_vid_sirina.ForeColor = System.Drawing.Color.Black
        Me.txt_vid_sirina.Location = New System.Drawing.Point(75, 194)
        Me.txt_vid_sirina.Mandatory = True
        Me.txt_vid_sirina.MaxLength = 0
        Me.txt_vid_sirina.Name = "txt_vid_sirina"
        Me.txt_vid_sirina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_vid_sirina.Size = New System.Drawing.Size(41, 20)
        Me.txt_vid_sirina.TabIndex = 36
        Me.txt_vid_sirina.Text = "0"
        Me.txt_vid_sirina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_debljina
        '
        Me.txt_debljina.AcceptsReturn = True
        Me.txt_debljina.BackColor = System.Drawing.Color.White
        Me.txt_debljina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_debljina.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_debljina.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_debljina.ForeColor = System.Drawing.Color.Black
        Me.txt_debljina.Location = New System.Drawing.Point(208, 328)
        Me.txt_debljina.Mandatory = True
        Me.txt_debljina.MaxLength = 0
        Me.txt_debljina.Name = "txt_debljina"
        Me.txt_debljina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_debljina.Size = New System.Drawing.Size(41, 20)
        Me.txt_debljina.TabIndex = 8
        Me.txt_debljina.Text = "0"
        Me.txt_debljina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'produzetak
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(895, 529)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "produzetak"
        Me.Text = "Produzetak rama"
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.label.ResumeLayout(False)
        Me.label.PerformLayout()
        Me.Picture1.ResumeLayout(False)
        Me.Picture1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
