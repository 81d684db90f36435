<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RG_promena
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.btn_OK = New OPP3CustomControls.xButton
		Me.btn_cancel = New OPP3CustomControls.xButton
        Me.txt_procenat = New OPP3CustomControls.xTextBox
        Me.txt_otpad = New OPP3CustomControls.xTextBox
        Me.txt_dodatak = New OPP3CustomControls.xTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txt_naziv = New OPP3CustomControls.xTextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_OK
        '
        Me.btn_OK.BackColor = System.Drawing.SystemColors.Control
        Me.btn_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_OK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_OK.Location = New System.Drawing.Point(208, 8)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_OK.Size = New System.Drawing.Size(129, 40)
        Me.btn_OK.TabIndex = 5
        Me.btn_OK.Text = "Sacuvaj izmene"
        Me.btn_OK.UseVisualStyleBackColor = False
        '
        'btn_cancel
        '
        Me.btn_cancel.BackColor = System.Drawing.SystemColors.Control
        Me.btn_cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_cancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_cancel.Location = New System.Drawing.Point(208, 56)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_cancel.Size = New System.Drawing.Size(129, 24)
        Me.btn_cancel.TabIndex = 6
        Me.btn_cancel.Text = "Zatvori dijalog"
        Me.btn_cancel.UseVisualStyleBackColor = False
        '
        'txt_procenat
        '
        Me.txt_procenat.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_procenat.ForeColor = System.Drawing.Color.Black
        Me.txt_procenat.Location = New System.Drawing.Point(16, 72)
        Me.txt_procenat.Mandatory = True
        Me.txt_procenat.Name = "txt_procenat"
        Me.txt_procenat.Size = New System.Drawing.Size(104, 20)
        Me.txt_procenat.TabIndex = 2
        Me.txt_procenat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_otpad
        '
        Me.txt_otpad.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_otpad.ForeColor = System.Drawing.Color.Black
        Me.txt_otpad.Location = New System.Drawing.Point(16, 112)
        Me.txt_otpad.Mandatory = True
        Me.txt_otpad.Name = "txt_otpad"
        Me.txt_otpad.Size = New System.Drawing.Size(104, 20)
        Me.txt_otpad.TabIndex = 3
        Me.txt_otpad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_dodatak
        '
        Me.txt_dodatak.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_dodatak.ForeColor = System.Drawing.Color.Black
        Me.txt_dodatak.Location = New System.Drawing.Point(16, 152)
        Me.txt_dodatak.Mandatory = True
        Me.txt_dodatak.Name = "txt_dodatak"
        Me.txt_dodatak.Size = New System.Drawing.Size(104, 20)
        Me.txt_dodatak.TabIndex = 4
        Me.txt_dodatak.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Procenat"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 16)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Otpad"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 136)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(152, 16)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Dodatak"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(152, 16)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Naziv grupe troskova"
        '
        'txt_naziv
        '
        Me.txt_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_naziv.ForeColor = System.Drawing.Color.Black
        Me.txt_naziv.Location = New System.Drawing.Point(16, 32)
        Me.txt_naziv.Mandatory = True
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.Size = New System.Drawing.Size(152, 20)
        Me.txt_naziv.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txt_otpad)
        Me.GroupBox1.Controls.Add(Me.txt_dodatak)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txt_naziv)
        Me.GroupBox1.Controls.Add(Me.txt_procenat)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(184, 191)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        '
        'RG_promena
        '
        Me.AcceptButton = Me.btn_OK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btn_cancel
        Me.ClientSize = New System.Drawing.Size(354, 203)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "RG_promena"
        Me.ShowInTaskbar = False
        Me.Text = "RG_promena"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
	Public WithEvents btn_OK As OPP3CustomControls.xButton
	Public WithEvents btn_cancel As OPP3CustomControls.xButton
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_procenat As OPP3CustomControls.xTextBox
    Friend WithEvents txt_otpad As OPP3CustomControls.xTextBox
    Friend WithEvents txt_dodatak As OPP3CustomControls.xTextBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
#End Region
End Class
