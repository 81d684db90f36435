Option Strict Off
Option Explicit On

Partial Class krila
	Inherits SyteVel.ProfiliBazna
#Region "Windows Form Designer generated code "
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Protected WithEvents txt_up_krila As OPP3CustomControls.xTextBox
	Protected WithEvents txt_up_okova As OPP3CustomControls.xTextBox
	Protected WithEvents txt_prep_stakla As OPP3CustomControls.xTextBox
	Protected WithEvents cmb_id_gume2 As OPP3CustomControls.xComboBox
	Protected WithEvents cmb_id_gume1 As OPP3CustomControls.xComboBox
	Protected WithEvents txt_prep_gume1 As OPP3CustomControls.xTextBox
	Protected WithEvents txt_debljina As OPP3CustomControls.xTextBox
	Protected WithEvents txt_vsirina As OPP3CustomControls.xTextBox
	Protected WithEvents txt_falc_krila As OPP3CustomControls.xTextBox
	Protected WithEvents txt_sirina As OPP3CustomControls.xTextBox
	Protected WithEvents txt_prep_gume2 As OPP3CustomControls.xTextBox
	Protected WithEvents Line2 As System.Windows.Forms.Label
	Protected WithEvents Line1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Protected Overrides Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(krila))
		Me.txt_up_krila = New OPP3CustomControls.xTextBox
		Me.txt_up_okova = New OPP3CustomControls.xTextBox
		Me.txt_prep_stakla = New OPP3CustomControls.xTextBox
		Me.cmb_id_gume2 = New OPP3CustomControls.xComboBox
		Me.cmb_id_gume1 = New OPP3CustomControls.xComboBox
		Me.txt_prep_gume1 = New OPP3CustomControls.xTextBox
		Me.txt_debljina = New OPP3CustomControls.xTextBox
		Me.txt_vsirina = New OPP3CustomControls.xTextBox
		Me.txt_falc_krila = New OPP3CustomControls.xTextBox
		Me.txt_sirina = New OPP3CustomControls.xTextBox
		Me.txt_prep_gume2 = New OPP3CustomControls.xTextBox
		Me.Line2 = New System.Windows.Forms.Label
		Me.Line1 = New System.Windows.Forms.Label
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.label.SuspendLayout()
		Me.Picture1.SuspendLayout()
		Me.SuspendLayout()
		Me.chk_krilo.Enabled = False
		Me.Picture1.BackgroundImage = CType(resources.GetObject("Picture1.BackgroundImage"), System.Drawing.Image)
		Me.Picture1.Controls.Add(Me.txt_up_krila)
		Me.Picture1.Controls.Add(Me.txt_up_okova)
		Me.Picture1.Controls.Add(Me.txt_prep_stakla)
		Me.Picture1.Controls.Add(Me.cmb_id_gume2)
		Me.Picture1.Controls.Add(Me.cmb_id_gume1)
		Me.Picture1.Controls.Add(Me.txt_prep_gume1)
		Me.Picture1.Controls.Add(Me.txt_debljina)
		Me.Picture1.Controls.Add(Me.txt_vsirina)
		Me.Picture1.Controls.Add(Me.txt_falc_krila)
		Me.Picture1.Controls.Add(Me.txt_sirina)
		Me.Picture1.Controls.Add(Me.txt_prep_gume2)
		Me.Picture1.Controls.Add(Me.Line2)
		Me.Picture1.Controls.Add(Me.Line1)
		Me.Picture1.Size = New System.Drawing.Size(457, 470)
		Me.Picture1.Controls.SetChildIndex(Me.st_objasnjenje, 0)
		Me.Picture1.Controls.SetChildIndex(Me.Line1, 0)
		Me.Picture1.Controls.SetChildIndex(Me.Line2, 0)
		Me.Picture1.Controls.SetChildIndex(Me.txt_prep_gume2, 0)
		Me.Picture1.Controls.SetChildIndex(Me.txt_sirina, 0)
		Me.Picture1.Controls.SetChildIndex(Me.txt_falc_krila, 0)
		Me.Picture1.Controls.SetChildIndex(Me.txt_vsirina, 0)
		Me.Picture1.Controls.SetChildIndex(Me.txt_debljina, 0)
		Me.Picture1.Controls.SetChildIndex(Me.txt_prep_gume1, 0)
		Me.Picture1.Controls.SetChildIndex(Me.cmb_id_gume1, 0)
		Me.Picture1.Controls.SetChildIndex(Me.cmb_id_gume2, 0)
		Me.Picture1.Controls.SetChildIndex(Me.txt_prep_stakla, 0)
		Me.Picture1.Controls.SetChildIndex(Me.txt_up_okova, 0)
		Me.Picture1.Controls.SetChildIndex(Me.txt_up_krila, 0)
		Me.Label8.Location = New System.Drawing.Point(696, 105)
		Me.txt_up_krila.AcceptsReturn = True
		Me.txt_up_krila.BackColor = System.Drawing.Color.White
		Me.txt_up_krila.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_up_krila.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_up_krila.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_up_krila.ForeColor = System.Drawing.Color.Black
		Me.txt_up_krila.Location = New System.Drawing.Point(200, 328)
		Me.txt_up_krila.Mandatory = True
		Me.txt_up_krila.MaxLength = 0
		Me.txt_up_krila.Name = "txt_up_krila"
		Me.txt_up_krila.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_up_krila.Size = New System.Drawing.Size(41, 20)
		Me.txt_up_krila.TabIndex = 16
		Me.txt_up_krila.Text = "0"
		Me.txt_up_krila.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txt_up_okova.AcceptsReturn = True
		Me.txt_up_okova.BackColor = System.Drawing.Color.White
		Me.txt_up_okova.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_up_okova.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_up_okova.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_up_okova.ForeColor = System.Drawing.Color.Black
		Me.txt_up_okova.Location = New System.Drawing.Point(72, 200)
		Me.txt_up_okova.Mandatory = True
		Me.txt_up_okova.MaxLength = 0
		Me.txt_up_okova.Name = "txt_up_okova"
		Me.txt_up_okova.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_up_okova.Size = New System.Drawing.Size(41, 20)
		Me.txt_up_okova.TabIndex = 9
		Me.txt_up_okova.Text = "0"
		Me.txt_up_okova.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txt_prep_stakla.AcceptsReturn = True
		Me.txt_prep_stakla.BackColor = System.Drawing.Color.White
		Me.txt_prep_stakla.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_prep_stakla.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_prep_stakla.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_prep_stakla.ForeColor = System.Drawing.Color.Black
		Me.txt_prep_stakla.Location = New System.Drawing.Point(392, 167)
		Me.txt_prep_stakla.Mandatory = True
		Me.txt_prep_stakla.MaxLength = 0
		Me.txt_prep_stakla.Name = "txt_prep_stakla"
		Me.txt_prep_stakla.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_prep_stakla.Size = New System.Drawing.Size(41, 20)
		Me.txt_prep_stakla.TabIndex = 17
		Me.txt_prep_stakla.Text = "0"
		Me.txt_prep_stakla.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.cmb_id_gume2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_id_gume2.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_id_gume2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_id_gume2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_id_gume2.ForeColor = System.Drawing.Color.Black
		Me.cmb_id_gume2.Location = New System.Drawing.Point(224, 160)
		Me.cmb_id_gume2.Name = "cmb_id_gume2"
		Me.cmb_id_gume2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_id_gume2.Size = New System.Drawing.Size(97, 22)
		Me.cmb_id_gume2.Sorted = True
		Me.cmb_id_gume2.TabIndex = 15
		Me.cmb_id_gume2.Visible = False
		Me.cmb_id_gume1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_id_gume1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_id_gume1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_id_gume1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_id_gume1.ForeColor = System.Drawing.Color.Black
		Me.cmb_id_gume1.Location = New System.Drawing.Point(216, 224)
		Me.cmb_id_gume1.Name = "cmb_id_gume1"
		Me.cmb_id_gume1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_id_gume1.Size = New System.Drawing.Size(97, 22)
		Me.cmb_id_gume1.Sorted = True
		Me.cmb_id_gume1.TabIndex = 13
		Me.txt_prep_gume1.AcceptsReturn = True
		Me.txt_prep_gume1.BackColor = System.Drawing.Color.White
		Me.txt_prep_gume1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_prep_gume1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_prep_gume1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_prep_gume1.ForeColor = System.Drawing.Color.Black
		Me.txt_prep_gume1.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.txt_prep_gume1.Location = New System.Drawing.Point(320, 232)
		Me.txt_prep_gume1.Mandatory = True
		Me.txt_prep_gume1.MaxLength = 0
		Me.txt_prep_gume1.Name = "txt_prep_gume1"
		Me.txt_prep_gume1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_prep_gume1.Size = New System.Drawing.Size(41, 20)
		Me.txt_prep_gume1.TabIndex = 12
		Me.txt_prep_gume1.Text = "0"
		Me.txt_prep_gume1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txt_debljina.AcceptsReturn = True
		Me.txt_debljina.BackColor = System.Drawing.Color.White
		Me.txt_debljina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_debljina.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_debljina.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_debljina.ForeColor = System.Drawing.Color.Black
		Me.txt_debljina.Location = New System.Drawing.Point(232, 80)
		Me.txt_debljina.Mandatory = True
		Me.txt_debljina.MaxLength = 0
		Me.txt_debljina.Name = "txt_debljina"
		Me.txt_debljina.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_debljina.Size = New System.Drawing.Size(41, 20)
		Me.txt_debljina.TabIndex = 11
		Me.txt_debljina.Text = "0"
		Me.txt_debljina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txt_vsirina.AcceptsReturn = True
		Me.txt_vsirina.BackColor = System.Drawing.Color.White
		Me.txt_vsirina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_vsirina.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_vsirina.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_vsirina.ForeColor = System.Drawing.Color.Black
		Me.txt_vsirina.Location = New System.Drawing.Point(392, 264)
		Me.txt_vsirina.Mandatory = True
		Me.txt_vsirina.MaxLength = 0
		Me.txt_vsirina.Name = "txt_vsirina"
		Me.txt_vsirina.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_vsirina.Size = New System.Drawing.Size(41, 20)
		Me.txt_vsirina.TabIndex = 19
		Me.txt_vsirina.Text = "0"
		Me.txt_vsirina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txt_falc_krila.AcceptsReturn = True
		Me.txt_falc_krila.BackColor = System.Drawing.Color.White
		Me.txt_falc_krila.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_falc_krila.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_falc_krila.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_falc_krila.ForeColor = System.Drawing.Color.Black
		Me.txt_falc_krila.Location = New System.Drawing.Point(392, 143)
		Me.txt_falc_krila.Mandatory = True
		Me.txt_falc_krila.MaxLength = 0
		Me.txt_falc_krila.Name = "txt_falc_krila"
		Me.txt_falc_krila.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_falc_krila.Size = New System.Drawing.Size(41, 20)
		Me.txt_falc_krila.TabIndex = 10
		Me.txt_falc_krila.Text = "0"
		Me.txt_falc_krila.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txt_sirina.AcceptsReturn = True
		Me.txt_sirina.BackColor = System.Drawing.Color.White
		Me.txt_sirina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_sirina.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_sirina.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_sirina.ForeColor = System.Drawing.Color.Black
		Me.txt_sirina.Location = New System.Drawing.Point(24, 232)
		Me.txt_sirina.Mandatory = True
		Me.txt_sirina.MaxLength = 0
		Me.txt_sirina.Name = "txt_sirina"
		Me.txt_sirina.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_sirina.Size = New System.Drawing.Size(41, 20)
		Me.txt_sirina.TabIndex = 8
		Me.txt_sirina.Text = "0"
		Me.txt_sirina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txt_prep_gume2.AcceptsReturn = True
		Me.txt_prep_gume2.BackColor = System.Drawing.Color.White
		Me.txt_prep_gume2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_prep_gume2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_prep_gume2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_prep_gume2.ForeColor = System.Drawing.Color.Black
		Me.txt_prep_gume2.Location = New System.Drawing.Point(224, 136)
		Me.txt_prep_gume2.Mandatory = True
		Me.txt_prep_gume2.MaxLength = 0
		Me.txt_prep_gume2.Name = "txt_prep_gume2"
		Me.txt_prep_gume2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_prep_gume2.Size = New System.Drawing.Size(41, 20)
		Me.txt_prep_gume2.TabIndex = 14
		Me.txt_prep_gume2.Text = "0"
		Me.txt_prep_gume2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txt_prep_gume2.Visible = False
		Me.Line2.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line2.Location = New System.Drawing.Point(232, 144)
		Me.Line2.Name = "Line2"
		Me.Line2.Size = New System.Drawing.Size(1, 24)
		Me.Line2.TabIndex = 20
		Me.Line2.Visible = False
		Me.Line1.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line1.Location = New System.Drawing.Point(304, 240)
		Me.Line1.Name = "Line1"
		Me.Line1.Size = New System.Drawing.Size(48, 1)
		Me.Line1.TabIndex = 21
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(895, 531)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(0, 0)
		Me.Name = "krila"
		Me.Text = "Profili krila"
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
