Option Strict Off
Option Explicit On

Partial Friend Class ramovi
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
    Public WithEvents txt_prep_stakla As OPP3CustomControls.xTextBox
    Public WithEvents cmb_id_gume2 As OPP3CustomControls.xComboBox
    Public WithEvents cmb_id_gume1 As OPP3CustomControls.xComboBox
    Public WithEvents txt_prep_gume1 As OPP3CustomControls.xTextBox
    Public WithEvents txt_debljina As OPP3CustomControls.xTextBox
    Public WithEvents txt_vsirina As OPP3CustomControls.xTextBox
    Public WithEvents txt_falc_rama As OPP3CustomControls.xTextBox
    Public WithEvents txt_sirina As OPP3CustomControls.xTextBox
    Public WithEvents txt_prep_gume2 As OPP3CustomControls.xTextBox
#End Region
	
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Protected Overrides Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ramovi))
        Me.txt_prep_stakla = New OPP3CustomControls.xTextBox
        Me.cmb_id_gume2 = New OPP3CustomControls.xComboBox
        Me.cmb_id_gume1 = New OPP3CustomControls.xComboBox
        Me.txt_prep_gume1 = New OPP3CustomControls.xTextBox
        Me.txt_debljina = New OPP3CustomControls.xTextBox
        Me.txt_vsirina = New OPP3CustomControls.xTextBox
        Me.txt_falc_rama = New OPP3CustomControls.xTextBox
        Me.txt_sirina = New OPP3CustomControls.xTextBox
        Me.txt_prep_gume2 = New OPP3CustomControls.xTextBox
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.label.SuspendLayout()
        Me.Picture1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lst_profili
        '
        Me.lst_profili.BackColor = System.Drawing.SystemColors.Window
        Me.lst_profili.Location = New System.Drawing.Point(695, 153)
        Me.lst_profili.TabIndex = 17
        '
        'chk_ram
        '
        Me.chk_ram.Enabled = False
        '
        'Picture1
        '
        Me.Picture1.BackgroundImage = CType(resources.GetObject("Picture1.BackgroundImage"), System.Drawing.Image)
        Me.Picture1.Controls.Add(Me.txt_prep_stakla)
        Me.Picture1.Controls.Add(Me.cmb_id_gume2)
        Me.Picture1.Controls.Add(Me.cmb_id_gume1)
        Me.Picture1.Controls.Add(Me.txt_prep_gume1)
        Me.Picture1.Controls.Add(Me.txt_debljina)
        Me.Picture1.Controls.Add(Me.txt_vsirina)
        Me.Picture1.Controls.Add(Me.txt_falc_rama)
        Me.Picture1.Controls.Add(Me.txt_sirina)
        Me.Picture1.Controls.Add(Me.txt_prep_gume2)
        Me.Picture1.Size = New System.Drawing.Size(457, 473)
        Me.Picture1.Controls.SetChildIndex(Me.st_objasnjenje, 0)
        Me.Picture1.Controls.SetChildIndex(Me.txt_prep_gume2, 0)
        Me.Picture1.Controls.SetChildIndex(Me.txt_sirina, 0)
        Me.Picture1.Controls.SetChildIndex(Me.txt_falc_rama, 0)
        Me.Picture1.Controls.SetChildIndex(Me.txt_vsirina, 0)
        Me.Picture1.Controls.SetChildIndex(Me.txt_debljina, 0)
        Me.Picture1.Controls.SetChildIndex(Me.txt_prep_gume1, 0)
        Me.Picture1.Controls.SetChildIndex(Me.cmb_id_gume1, 0)
        Me.Picture1.Controls.SetChildIndex(Me.cmb_id_gume2, 0)
        Me.Picture1.Controls.SetChildIndex(Me.txt_prep_stakla, 0)
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(696, 108)
        '
        'txt_prep_stakla
        '
        Me.txt_prep_stakla.AcceptsReturn = True
        Me.txt_prep_stakla.BackColor = System.Drawing.Color.White
        Me.txt_prep_stakla.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_prep_stakla.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_prep_stakla.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_prep_stakla.ForeColor = System.Drawing.Color.Black
        Me.txt_prep_stakla.Location = New System.Drawing.Point(72, 160)
        Me.txt_prep_stakla.Mandatory = True
        Me.txt_prep_stakla.MaxLength = 0
        Me.txt_prep_stakla.Name = "txt_prep_stakla"
        Me.txt_prep_stakla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_prep_stakla.Size = New System.Drawing.Size(41, 20)
        Me.txt_prep_stakla.TabIndex = 10
        Me.txt_prep_stakla.Text = "0"
        Me.txt_prep_stakla.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmb_id_gume2
        '
        Me.cmb_id_gume2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_id_gume2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_id_gume2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_id_gume2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_id_gume2.ForeColor = System.Drawing.Color.Black
        Me.cmb_id_gume2.Location = New System.Drawing.Point(304, 112)
        Me.cmb_id_gume2.Name = "cmb_id_gume2"
        Me.cmb_id_gume2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_id_gume2.Size = New System.Drawing.Size(97, 22)
        Me.cmb_id_gume2.Sorted = True
        Me.cmb_id_gume2.TabIndex = 14
        '
        'cmb_id_gume1
        '
        Me.cmb_id_gume1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_id_gume1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_id_gume1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_id_gume1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_id_gume1.ForeColor = System.Drawing.Color.Black
        Me.cmb_id_gume1.Location = New System.Drawing.Point(216, 16)
        Me.cmb_id_gume1.Name = "cmb_id_gume1"
        Me.cmb_id_gume1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_id_gume1.Size = New System.Drawing.Size(97, 22)
        Me.cmb_id_gume1.Sorted = True
        Me.cmb_id_gume1.TabIndex = 12
        '
        'txt_prep_gume1
        '
        Me.txt_prep_gume1.AcceptsReturn = True
        Me.txt_prep_gume1.BackColor = System.Drawing.Color.White
        Me.txt_prep_gume1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_prep_gume1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_prep_gume1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_prep_gume1.ForeColor = System.Drawing.Color.Black
        Me.txt_prep_gume1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_prep_gume1.Location = New System.Drawing.Point(216, 40)
        Me.txt_prep_gume1.Mandatory = True
        Me.txt_prep_gume1.MaxLength = 0
        Me.txt_prep_gume1.Name = "txt_prep_gume1"
        Me.txt_prep_gume1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_prep_gume1.Size = New System.Drawing.Size(41, 20)
        Me.txt_prep_gume1.TabIndex = 13
        Me.txt_prep_gume1.Text = "0"
        Me.txt_prep_gume1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_debljina
        '
        Me.txt_debljina.AcceptsReturn = True
        Me.txt_debljina.BackColor = System.Drawing.Color.White
        Me.txt_debljina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_debljina.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_debljina.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_debljina.ForeColor = System.Drawing.Color.Black
        Me.txt_debljina.Location = New System.Drawing.Point(240, 408)
        Me.txt_debljina.Mandatory = True
        Me.txt_debljina.MaxLength = 0
        Me.txt_debljina.Name = "txt_debljina"
        Me.txt_debljina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_debljina.Size = New System.Drawing.Size(41, 20)
        Me.txt_debljina.TabIndex = 16
        Me.txt_debljina.Text = "0"
        Me.txt_debljina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_vsirina
        '
        Me.txt_vsirina.AcceptsReturn = True
        Me.txt_vsirina.BackColor = System.Drawing.Color.White
        Me.txt_vsirina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_vsirina.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_vsirina.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_vsirina.ForeColor = System.Drawing.Color.Black
        Me.txt_vsirina.Location = New System.Drawing.Point(72, 304)
        Me.txt_vsirina.Mandatory = True
        Me.txt_vsirina.MaxLength = 0
        Me.txt_vsirina.Name = "txt_vsirina"
        Me.txt_vsirina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_vsirina.Size = New System.Drawing.Size(41, 20)
        Me.txt_vsirina.TabIndex = 11
        Me.txt_vsirina.Text = "0"
        Me.txt_vsirina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_falc_rama
        '
        Me.txt_falc_rama.AcceptsReturn = True
        Me.txt_falc_rama.BackColor = System.Drawing.Color.White
        Me.txt_falc_rama.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_falc_rama.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_falc_rama.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_falc_rama.ForeColor = System.Drawing.Color.Black
        Me.txt_falc_rama.Location = New System.Drawing.Point(72, 136)
        Me.txt_falc_rama.Mandatory = True
        Me.txt_falc_rama.MaxLength = 0
        Me.txt_falc_rama.Name = "txt_falc_rama"
        Me.txt_falc_rama.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_falc_rama.Size = New System.Drawing.Size(41, 20)
        Me.txt_falc_rama.TabIndex = 9
        Me.txt_falc_rama.Text = "0"
        Me.txt_falc_rama.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_sirina
        '
        Me.txt_sirina.AcceptsReturn = True
        Me.txt_sirina.BackColor = System.Drawing.Color.White
        Me.txt_sirina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_sirina.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_sirina.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_sirina.ForeColor = System.Drawing.Color.Black
        Me.txt_sirina.Location = New System.Drawing.Point(32, 232)
        Me.txt_sirina.Mandatory = True
        Me.txt_sirina.MaxLength = 0
        Me.txt_sirina.Name = "txt_sirina"
        Me.txt_sirina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_sirina.Size = New System.Drawing.Size(41, 20)
        Me.txt_sirina.TabIndex = 8
        Me.txt_sirina.Text = "0"
        Me.txt_sirina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_prep_gume2
        '
        Me.txt_prep_gume2.AcceptsReturn = True
        Me.txt_prep_gume2.BackColor = System.Drawing.Color.White
        Me.txt_prep_gume2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_prep_gume2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_prep_gume2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_prep_gume2.ForeColor = System.Drawing.Color.Black
        Me.txt_prep_gume2.Location = New System.Drawing.Point(305, 136)
        Me.txt_prep_gume2.Mandatory = True
        Me.txt_prep_gume2.MaxLength = 0
        Me.txt_prep_gume2.Name = "txt_prep_gume2"
        Me.txt_prep_gume2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_prep_gume2.Size = New System.Drawing.Size(41, 20)
        Me.txt_prep_gume2.TabIndex = 15
        Me.txt_prep_gume2.Text = "0"
        Me.txt_prep_gume2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ramovi
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(899, 529)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "ramovi"
        Me.Text = "Profili ramova"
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
