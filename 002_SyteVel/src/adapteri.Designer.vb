Partial Class adapteri

    Private components As System.ComponentModel.IContainer

	Protected WithEvents txt_vid_sirina As OPP3CustomControls.xTextBox
	
	Protected WithEvents txt_prep_spojke As OPP3CustomControls.xTextBox
	
	Protected WithEvents txt_prep_stakla As OPP3CustomControls.xTextBox
	
	Protected WithEvents txt_debljina As OPP3CustomControls.xTextBox
	
	Protected WithEvents txt_usirina As OPP3CustomControls.xTextBox
	
	Protected WithEvents txt_falc_krila As OPP3CustomControls.xTextBox

	'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Protected Overrides Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(adapteri))
        Me.txt_vid_sirina = New OPP3CustomControls.xTextBox
        Me.txt_prep_spojke = New OPP3CustomControls.xTextBox
        Me.txt_prep_stakla = New OPP3CustomControls.xTextBox
        Me.txt_debljina = New OPP3CustomControls.xTextBox
        Me.txt_usirina = New OPP3CustomControls.xTextBox
        Me.txt_falc_krila = New OPP3CustomControls.xTextBox
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.label.SuspendLayout()
        Me.Picture1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chk_umetak
        '
        Me.chk_umetak.Enabled = False
        '
        'Picture1
        '
        Me.Picture1.Controls.Add(Me.txt_prep_spojke)
        Me.Picture1.Controls.Add(Me.txt_vid_sirina)
        Me.Picture1.Controls.Add(Me.txt_prep_stakla)
        Me.Picture1.Controls.Add(Me.txt_debljina)
        Me.Picture1.Controls.Add(Me.txt_usirina)
        Me.Picture1.Controls.Add(Me.txt_falc_krila)
        Me.Picture1.Controls.SetChildIndex(Me.txt_falc_krila, 0)
        Me.Picture1.Controls.SetChildIndex(Me.txt_usirina, 0)
        Me.Picture1.Controls.SetChildIndex(Me.txt_debljina, 0)
        Me.Picture1.Controls.SetChildIndex(Me.txt_prep_stakla, 0)
        Me.Picture1.Controls.SetChildIndex(Me.txt_vid_sirina, 0)
        Me.Picture1.Controls.SetChildIndex(Me.txt_prep_spojke, 0)
        Me.Picture1.Controls.SetChildIndex(Me.st_objasnjenje, 0)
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
        Me.txt_vid_sirina.Location = New System.Drawing.Point(360, 217)
        Me.txt_vid_sirina.Mandatory = True
        Me.txt_vid_sirina.MaxLength = 0
        Me.txt_vid_sirina.Name = "txt_vid_sirina"
        Me.txt_vid_sirina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_vid_sirina.Size = New System.Drawing.Size(41, 20)
        Me.txt_vid_sirina.TabIndex = 15
        Me.txt_vid_sirina.Text = "0"
        Me.txt_vid_sirina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_prep_spojke
        '
        Me.txt_prep_spojke.AcceptsReturn = True
        Me.txt_prep_spojke.BackColor = System.Drawing.Color.White
        Me.txt_prep_spojke.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_prep_spojke.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_prep_spojke.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_prep_spojke.ForeColor = System.Drawing.Color.Black
        Me.txt_prep_spojke.Location = New System.Drawing.Point(24, 336)
        Me.txt_prep_spojke.Mandatory = True
        Me.txt_prep_spojke.MaxLength = 0
        Me.txt_prep_spojke.Name = "txt_prep_spojke"
        Me.txt_prep_spojke.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_prep_spojke.Size = New System.Drawing.Size(41, 20)
        Me.txt_prep_spojke.TabIndex = 10
        Me.txt_prep_spojke.Text = "0"
        Me.txt_prep_spojke.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_prep_stakla
        '
        Me.txt_prep_stakla.AcceptsReturn = True
        Me.txt_prep_stakla.BackColor = System.Drawing.Color.White
        Me.txt_prep_stakla.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_prep_stakla.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_prep_stakla.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_prep_stakla.ForeColor = System.Drawing.Color.Black
        Me.txt_prep_stakla.Location = New System.Drawing.Point(328, 137)
        Me.txt_prep_stakla.Mandatory = True
        Me.txt_prep_stakla.MaxLength = 0
        Me.txt_prep_stakla.Name = "txt_prep_stakla"
        Me.txt_prep_stakla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_prep_stakla.Size = New System.Drawing.Size(41, 20)
        Me.txt_prep_stakla.TabIndex = 12
        Me.txt_prep_stakla.Text = "0"
        Me.txt_prep_stakla.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_debljina
        '
        Me.txt_debljina.AcceptsReturn = True
        Me.txt_debljina.BackColor = System.Drawing.Color.White
        Me.txt_debljina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_debljina.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_debljina.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_debljina.ForeColor = System.Drawing.Color.Black
        Me.txt_debljina.Location = New System.Drawing.Point(184, 56)
        Me.txt_debljina.Mandatory = True
        Me.txt_debljina.MaxLength = 0
        Me.txt_debljina.Name = "txt_debljina"
        Me.txt_debljina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_debljina.Size = New System.Drawing.Size(41, 20)
        Me.txt_debljina.TabIndex = 11
        Me.txt_debljina.Text = "0"
        Me.txt_debljina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_usirina
        '
        Me.txt_usirina.AcceptsReturn = True
        Me.txt_usirina.BackColor = System.Drawing.Color.White
        Me.txt_usirina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_usirina.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_usirina.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_usirina.ForeColor = System.Drawing.Color.Black
        Me.txt_usirina.Location = New System.Drawing.Point(328, 264)
        Me.txt_usirina.Mandatory = True
        Me.txt_usirina.MaxLength = 0
        Me.txt_usirina.Name = "txt_usirina"
        Me.txt_usirina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_usirina.Size = New System.Drawing.Size(41, 20)
        Me.txt_usirina.TabIndex = 14
        Me.txt_usirina.Text = "0"
        Me.txt_usirina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_falc_krila
        '
        Me.txt_falc_krila.AcceptsReturn = True
        Me.txt_falc_krila.BackColor = System.Drawing.Color.White
        Me.txt_falc_krila.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_falc_krila.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_falc_krila.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_falc_krila.ForeColor = System.Drawing.Color.Black
        Me.txt_falc_krila.Location = New System.Drawing.Point(328, 113)
        Me.txt_falc_krila.Mandatory = True
        Me.txt_falc_krila.MaxLength = 0
        Me.txt_falc_krila.Name = "txt_falc_krila"
        Me.txt_falc_krila.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_falc_krila.Size = New System.Drawing.Size(41, 20)
        Me.txt_falc_krila.TabIndex = 13
        Me.txt_falc_krila.Text = "0"
        Me.txt_falc_krila.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'adapteri
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(892, 530)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "adapteri"
        Me.Text = "Adapter krila"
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

End Class
