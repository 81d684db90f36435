<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class brisanje_ojacanja
	Inherits LocalizedForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(brisanje_ojacanja))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.cmb_ojacanja = New OPP3CustomControls.xComboBox
        Me.optZameni = New OPP3CustomControls.xRadioButton
        Me.optObrisi = New OPP3CustomControls.xRadioButton
        Me.btnOdustani = New OPP3CustomControls.xButton
        Me.btnObrisi = New OPP3CustomControls.xButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.cmb_ojacanja)
        Me.Frame1.Controls.Add(Me.optZameni)
        Me.Frame1.Controls.Add(Me.optObrisi)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 88)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(305, 124)
        Me.Frame1.TabIndex = 5
        Me.Frame1.TabStop = False
        '
        'cmb_ojacanja
        '
        Me.cmb_ojacanja.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_ojacanja.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_ojacanja.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ojacanja.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_ojacanja.ForeColor = System.Drawing.Color.Black
        Me.cmb_ojacanja.Location = New System.Drawing.Point(34, 84)
        Me.cmb_ojacanja.Name = "cmb_ojacanja"
        Me.cmb_ojacanja.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_ojacanja.Size = New System.Drawing.Size(255, 22)
        Me.cmb_ojacanja.Sorted = True
        Me.cmb_ojacanja.TabIndex = 8
        '
        'optZameni
        '
        Me.optZameni.BackColor = System.Drawing.SystemColors.Control
        Me.optZameni.Cursor = System.Windows.Forms.Cursors.Default
        Me.optZameni.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optZameni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optZameni.Location = New System.Drawing.Point(16, 48)
        Me.optZameni.Name = "optZameni"
        Me.optZameni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optZameni.Size = New System.Drawing.Size(273, 32)
        Me.optZameni.TabIndex = 7
        Me.optZameni.TabStop = True
        Me.optZameni.Text = "Zameni ojacanje sa:"
        Me.optZameni.UseVisualStyleBackColor = False
        '
        'optObrisi
        '
        Me.optObrisi.BackColor = System.Drawing.SystemColors.Control
        Me.optObrisi.Cursor = System.Windows.Forms.Cursors.Default
        Me.optObrisi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optObrisi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optObrisi.Location = New System.Drawing.Point(16, 24)
        Me.optObrisi.Name = "optObrisi"
        Me.optObrisi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optObrisi.Size = New System.Drawing.Size(273, 25)
        Me.optObrisi.TabIndex = 6
        Me.optObrisi.TabStop = True
        Me.optObrisi.Text = "Obrisi ojacanje"
        Me.optObrisi.UseVisualStyleBackColor = False
        '
        'btnOdustani
        '
        Me.btnOdustani.BackColor = System.Drawing.SystemColors.Control
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOdustani.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOdustani.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOdustani.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOdustani.Location = New System.Drawing.Point(64, 222)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOdustani.Size = New System.Drawing.Size(118, 33)
        Me.btnOdustani.TabIndex = 4
        Me.btnOdustani.Text = "Odustani"
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'btnObrisi
        '
        Me.btnObrisi.BackColor = System.Drawing.SystemColors.Control
        Me.btnObrisi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnObrisi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnObrisi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnObrisi.Location = New System.Drawing.Point(188, 222)
        Me.btnObrisi.Name = "btnObrisi"
        Me.btnObrisi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnObrisi.Size = New System.Drawing.Size(125, 33)
        Me.btnObrisi.TabIndex = 3
        Me.btnObrisi.Text = "Prihvati"
        Me.btnObrisi.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(297, 33)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Ako zelite, mozete da zamenite brisano ojacanje sa drugim ojacanjem iz iste serij" & _
            "e profila. "
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(289, 33)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Brisanje ojacanja ce ostaviti upraznjeno mesto u tablicama ojacanja."
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(120, 17)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "NAPOMENA"
        '
        'brisanje_ojacanja
        '
        Me.AcceptButton = Me.btnObrisi
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnOdustani
        Me.ClientSize = New System.Drawing.Size(322, 266)
        Me.ControlBox = False
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnObrisi)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "brisanje_ojacanja"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Brisanje ojacanja"
        Me.ShowInTaskbar = False
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
	Overloads Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents cmb_ojacanja As OPP3CustomControls.xComboBox
	Public WithEvents optZameni As OPP3CustomControls.xRadioButton
	Public WithEvents optObrisi As OPP3CustomControls.xRadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents btnOdustani As OPP3CustomControls.xButton
	Public WithEvents btnObrisi As OPP3CustomControls.xButton
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
#End Region
End Class
