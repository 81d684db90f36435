Option Strict Off
Option Explicit On
Partial Friend Class lstubovi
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
'Required by the Windows Form Designer
Private components As System.ComponentModel.IContainer
   Protected WithEvents txt_prep_okova As OPP3CustomControls.xTextBox
   Protected WithEvents txt_prep_spoja As OPP3CustomControls.xTextBox
   Protected WithEvents cmb_id_gume1 As OPP3CustomControls.xComboBox
   Protected WithEvents txt_prep_gume1 As OPP3CustomControls.xTextBox
   Protected WithEvents txt_debljina As OPP3CustomControls.xTextBox
   Protected WithEvents txt_vsirina As OPP3CustomControls.xTextBox
   Protected WithEvents txt_prep_krila As OPP3CustomControls.xTextBox
   Protected WithEvents txt_sirina As OPP3CustomControls.xTextBox

   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.
   'Do not modify it using the code editor.
   <System.Diagnostics.DebuggerStepThrough()> Protected Overrides Sub InitializeComponent()
       Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(lstubovi))
       Me.txt_prep_okova = New OPP3CustomControls.xTextBox
       Me.txt_prep_spoja = New OPP3CustomControls.xTextBox
       Me.cmb_id_gume1 = New OPP3CustomControls.xComboBox
       Me.txt_prep_gume1 = New OPP3CustomControls.xTextBox
       Me.txt_debljina = New OPP3CustomControls.xTextBox
       Me.txt_vsirina = New OPP3CustomControls.xTextBox
       Me.txt_prep_krila = New OPP3CustomControls.xTextBox
       Me.txt_sirina = New OPP3CustomControls.xTextBox
       Me.Frame2.SuspendLayout()
       Me.Frame1.SuspendLayout()
       Me.label.SuspendLayout()
       Me.Picture1.SuspendLayout()
       Me.SuspendLayout()
       '
       'chk_lstub
       '
       Me.chk_lstub.Enabled = False
       '
       'Picture1
       '
       Me.Picture1.BackgroundImage = CType(resources.GetObject("Picture1.BackgroundImage"), System.Drawing.Image)
       Me.Picture1.Controls.Add(Me.txt_prep_okova)
       Me.Picture1.Controls.Add(Me.txt_prep_spoja)
       Me.Picture1.Controls.Add(Me.cmb_id_gume1)
       Me.Picture1.Controls.Add(Me.txt_prep_gume1)
       Me.Picture1.Controls.Add(Me.txt_debljina)
       Me.Picture1.Controls.Add(Me.txt_vsirina)
       Me.Picture1.Controls.Add(Me.txt_prep_krila)
       Me.Picture1.Controls.Add(Me.txt_sirina)
       Me.Picture1.Controls.SetChildIndex(Me.st_objasnjenje, 0)
       Me.Picture1.Controls.SetChildIndex(Me.txt_sirina, 0)
       Me.Picture1.Controls.SetChildIndex(Me.txt_prep_krila, 0)
       Me.Picture1.Controls.SetChildIndex(Me.txt_vsirina, 0)
       Me.Picture1.Controls.SetChildIndex(Me.txt_debljina, 0)
       Me.Picture1.Controls.SetChildIndex(Me.txt_prep_gume1, 0)
       Me.Picture1.Controls.SetChildIndex(Me.cmb_id_gume1, 0)
       Me.Picture1.Controls.SetChildIndex(Me.txt_prep_spoja, 0)
       Me.Picture1.Controls.SetChildIndex(Me.txt_prep_okova, 0)
       '
       'Label8
       '
       Me.Label8.Location = New System.Drawing.Point(696, 105)
       '
       'txt_prep_okova
       '
       Me.txt_prep_okova.AcceptsReturn = True
       Me.txt_prep_okova.BackColor = System.Drawing.Color.White
       Me.txt_prep_okova.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
       Me.txt_prep_okova.Cursor = System.Windows.Forms.Cursors.IBeam
       Me.txt_prep_okova.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.txt_prep_okova.ForeColor = System.Drawing.Color.Black
       Me.txt_prep_okova.Location = New System.Drawing.Point(232, 368)
       Me.txt_prep_okova.Mandatory = True
       Me.txt_prep_okova.MaxLength = 0
       Me.txt_prep_okova.Name = "txt_prep_okova"
       Me.txt_prep_okova.RightToLeft = System.Windows.Forms.RightToLeft.No
       Me.txt_prep_okova.Size = New System.Drawing.Size(41, 20)
       Me.txt_prep_okova.TabIndex = 10
       Me.txt_prep_okova.Text = "0"
       Me.txt_prep_okova.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
       '
       'txt_prep_spoja
       '
       Me.txt_prep_spoja.AcceptsReturn = True
       Me.txt_prep_spoja.BackColor = System.Drawing.Color.White
       Me.txt_prep_spoja.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
       Me.txt_prep_spoja.Cursor = System.Windows.Forms.Cursors.IBeam
       Me.txt_prep_spoja.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.txt_prep_spoja.ForeColor = System.Drawing.Color.Black
       Me.txt_prep_spoja.Location = New System.Drawing.Point(136, 416)
       Me.txt_prep_spoja.Mandatory = True
       Me.txt_prep_spoja.MaxLength = 0
       Me.txt_prep_spoja.Name = "txt_prep_spoja"
       Me.txt_prep_spoja.RightToLeft = System.Windows.Forms.RightToLeft.No
       Me.txt_prep_spoja.Size = New System.Drawing.Size(41, 20)
       Me.txt_prep_spoja.TabIndex = 14
       Me.txt_prep_spoja.Text = "0"
       Me.txt_prep_spoja.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
       '
       'cmb_id_gume1
       '
       Me.cmb_id_gume1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
       Me.cmb_id_gume1.Cursor = System.Windows.Forms.Cursors.Default
       Me.cmb_id_gume1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
       Me.cmb_id_gume1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.cmb_id_gume1.ForeColor = System.Drawing.Color.Black
       Me.cmb_id_gume1.Location = New System.Drawing.Point(352, 240)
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
       Me.txt_prep_gume1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.txt_prep_gume1.ForeColor = System.Drawing.Color.Black
       Me.txt_prep_gume1.ImeMode = System.Windows.Forms.ImeMode.Disable
       Me.txt_prep_gume1.Location = New System.Drawing.Point(376, 216)
       Me.txt_prep_gume1.Mandatory = True
       Me.txt_prep_gume1.MaxLength = 0
       Me.txt_prep_gume1.Name = "txt_prep_gume1"
       Me.txt_prep_gume1.RightToLeft = System.Windows.Forms.RightToLeft.No
       Me.txt_prep_gume1.Size = New System.Drawing.Size(41, 20)
       Me.txt_prep_gume1.TabIndex = 11
       Me.txt_prep_gume1.Text = "0"
       Me.txt_prep_gume1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
       '
       'txt_debljina
       '
       Me.txt_debljina.AcceptsReturn = True
       Me.txt_debljina.BackColor = System.Drawing.Color.White
       Me.txt_debljina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
       Me.txt_debljina.Cursor = System.Windows.Forms.Cursors.IBeam
       Me.txt_debljina.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.txt_debljina.ForeColor = System.Drawing.Color.Black
       Me.txt_debljina.Location = New System.Drawing.Point(16, 208)
       Me.txt_debljina.Mandatory = True
       Me.txt_debljina.MaxLength = 0
       Me.txt_debljina.Name = "txt_debljina"
       Me.txt_debljina.RightToLeft = System.Windows.Forms.RightToLeft.No
       Me.txt_debljina.Size = New System.Drawing.Size(41, 20)
       Me.txt_debljina.TabIndex = 8
       Me.txt_debljina.Text = "0"
       Me.txt_debljina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
       '
       'txt_vsirina
       '
       Me.txt_vsirina.AcceptsReturn = True
       Me.txt_vsirina.BackColor = System.Drawing.Color.White
       Me.txt_vsirina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
       Me.txt_vsirina.Cursor = System.Windows.Forms.Cursors.IBeam
       Me.txt_vsirina.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.txt_vsirina.ForeColor = System.Drawing.Color.Black
       Me.txt_vsirina.Location = New System.Drawing.Point(176, 368)
       Me.txt_vsirina.Mandatory = True
       Me.txt_vsirina.MaxLength = 0
       Me.txt_vsirina.Name = "txt_vsirina"
       Me.txt_vsirina.RightToLeft = System.Windows.Forms.RightToLeft.No
       Me.txt_vsirina.Size = New System.Drawing.Size(41, 20)
       Me.txt_vsirina.TabIndex = 13
       Me.txt_vsirina.Text = "0"
       Me.txt_vsirina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
       '
       'txt_prep_krila
       '
       Me.txt_prep_krila.AcceptsReturn = True
       Me.txt_prep_krila.BackColor = System.Drawing.Color.White
       Me.txt_prep_krila.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
       Me.txt_prep_krila.Cursor = System.Windows.Forms.Cursors.IBeam
       Me.txt_prep_krila.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.txt_prep_krila.ForeColor = System.Drawing.Color.Black
       Me.txt_prep_krila.Location = New System.Drawing.Point(312, 416)
       Me.txt_prep_krila.Mandatory = True
       Me.txt_prep_krila.MaxLength = 0
       Me.txt_prep_krila.Name = "txt_prep_krila"
       Me.txt_prep_krila.RightToLeft = System.Windows.Forms.RightToLeft.No
       Me.txt_prep_krila.Size = New System.Drawing.Size(41, 20)
       Me.txt_prep_krila.TabIndex = 15
       Me.txt_prep_krila.Text = "0"
       Me.txt_prep_krila.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
       '
       'txt_sirina
       '
       Me.txt_sirina.AcceptsReturn = True
       Me.txt_sirina.BackColor = System.Drawing.Color.White
       Me.txt_sirina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
       Me.txt_sirina.Cursor = System.Windows.Forms.Cursors.IBeam
       Me.txt_sirina.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.txt_sirina.ForeColor = System.Drawing.Color.Black
       Me.txt_sirina.Location = New System.Drawing.Point(232, 40)
       Me.txt_sirina.Mandatory = True
       Me.txt_sirina.MaxLength = 0
       Me.txt_sirina.Name = "txt_sirina"
       Me.txt_sirina.RightToLeft = System.Windows.Forms.RightToLeft.No
       Me.txt_sirina.Size = New System.Drawing.Size(41, 20)
       Me.txt_sirina.TabIndex = 9
       Me.txt_sirina.Text = "0"
       Me.txt_sirina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
       '
       'lstubovi
       '
       Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
       Me.BackColor = System.Drawing.SystemColors.Control
       Me.ClientSize = New System.Drawing.Size(896, 527)
       Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
       Me.Location = New System.Drawing.Point(0, 0)
       Me.Name = "lstubovi"
       Me.Text = "Profili laznih stubova"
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
