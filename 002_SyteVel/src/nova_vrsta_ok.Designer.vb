Partial Class nova_vrsta_ok
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(nova_vrsta_ok))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.rd_visina_VM = New OPP3CustomControls.xRadioButton
        Me.rd_sirina_VM = New OPP3CustomControls.xRadioButton
        Me.rd_visina = New OPP3CustomControls.xRadioButton
        Me.rd_sirina = New OPP3CustomControls.xRadioButton
        Me.btn_odustani = New OPP3CustomControls.xButton
        Me.btn_unesi = New OPP3CustomControls.xButton
        Me.txt_naziv = New OPP3CustomControls.xTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtFormula = New OPP3CustomControls.xTextBox
        Me.Label_uslov_pojavljivanja = New System.Windows.Forms.Label
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.rd_visina_VM)
        Me.Frame1.Controls.Add(Me.rd_sirina_VM)
        Me.Frame1.Controls.Add(Me.rd_visina)
        Me.Frame1.Controls.Add(Me.rd_sirina)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(16, 119)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(224, 136)
        Me.Frame1.TabIndex = 6
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Promena velicine po:"
        '
        'rd_visina_VM
        '
        Me.rd_visina_VM.BackColor = System.Drawing.SystemColors.Control
        Me.rd_visina_VM.Cursor = System.Windows.Forms.Cursors.Default
        Me.rd_visina_VM.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rd_visina_VM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rd_visina_VM.Location = New System.Drawing.Point(16, 104)
        Me.rd_visina_VM.Name = "rd_visina_VM"
        Me.rd_visina_VM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rd_visina_VM.Size = New System.Drawing.Size(192, 16)
        Me.rd_visina_VM.TabIndex = 5
        Me.rd_visina_VM.TabStop = True
        Me.rd_visina_VM.Text = "visini vanjske mere"
        Me.rd_visina_VM.UseVisualStyleBackColor = False
        '
        'rd_sirina_VM
        '
        Me.rd_sirina_VM.BackColor = System.Drawing.SystemColors.Control
        Me.rd_sirina_VM.Cursor = System.Windows.Forms.Cursors.Default
        Me.rd_sirina_VM.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rd_sirina_VM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rd_sirina_VM.Location = New System.Drawing.Point(16, 80)
        Me.rd_sirina_VM.Name = "rd_sirina_VM"
        Me.rd_sirina_VM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rd_sirina_VM.Size = New System.Drawing.Size(192, 16)
        Me.rd_sirina_VM.TabIndex = 4
        Me.rd_sirina_VM.TabStop = True
        Me.rd_sirina_VM.Text = "sirini vanjske mere"
        Me.rd_sirina_VM.UseVisualStyleBackColor = False
        '
        'rd_visina
        '
        Me.rd_visina.BackColor = System.Drawing.SystemColors.Control
        Me.rd_visina.Cursor = System.Windows.Forms.Cursors.Default
        Me.rd_visina.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rd_visina.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rd_visina.Location = New System.Drawing.Point(16, 56)
        Me.rd_visina.Name = "rd_visina"
        Me.rd_visina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rd_visina.Size = New System.Drawing.Size(192, 16)
        Me.rd_visina.TabIndex = 3
        Me.rd_visina.TabStop = True
        Me.rd_visina.Text = "visini"
        Me.rd_visina.UseVisualStyleBackColor = False
        '
        'rd_sirina
        '
        Me.rd_sirina.BackColor = System.Drawing.SystemColors.Control
        Me.rd_sirina.Cursor = System.Windows.Forms.Cursors.Default
        Me.rd_sirina.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rd_sirina.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rd_sirina.Location = New System.Drawing.Point(16, 32)
        Me.rd_sirina.Name = "rd_sirina"
        Me.rd_sirina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rd_sirina.Size = New System.Drawing.Size(192, 16)
        Me.rd_sirina.TabIndex = 2
        Me.rd_sirina.TabStop = True
        Me.rd_sirina.Text = "sirini"
        Me.rd_sirina.UseVisualStyleBackColor = False
        '
        'btn_odustani
        '
        Me.btn_odustani.BackColor = System.Drawing.SystemColors.Control
        Me.btn_odustani.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_odustani.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_odustani.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_odustani.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_odustani.Location = New System.Drawing.Point(254, 64)
        Me.btn_odustani.Name = "btn_odustani"
        Me.btn_odustani.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_odustani.Size = New System.Drawing.Size(160, 25)
        Me.btn_odustani.TabIndex = 5
        Me.btn_odustani.Text = "Zatvori dijalog"
        Me.btn_odustani.UseVisualStyleBackColor = False
        '
        'btn_unesi
        '
        Me.btn_unesi.BackColor = System.Drawing.SystemColors.Control
        Me.btn_unesi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_unesi.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_unesi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_unesi.Location = New System.Drawing.Point(254, 24)
        Me.btn_unesi.Name = "btn_unesi"
        Me.btn_unesi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_unesi.Size = New System.Drawing.Size(160, 33)
        Me.btn_unesi.TabIndex = 4
        Me.btn_unesi.Text = "Unesi vrstu delova"
        Me.btn_unesi.UseVisualStyleBackColor = False
        '
        'txt_naziv
        '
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
        Me.txt_naziv.Size = New System.Drawing.Size(224, 20)
        Me.txt_naziv.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(192, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Naziv vrste"
        '
        'txtFormula
        '
        Me.txtFormula.AcceptsReturn = True
        Me.txtFormula.BackColor = System.Drawing.Color.White
        Me.txtFormula.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFormula.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormula.ForeColor = System.Drawing.Color.Black
        Me.txtFormula.Location = New System.Drawing.Point(16, 70)
        Me.txtFormula.MaxLength = 0
        Me.txtFormula.Multiline = True
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFormula.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFormula.Size = New System.Drawing.Size(226, 39)
        Me.txtFormula.TabIndex = 7
        '
        'Label_uslov_pojavljivanja
        '
        Me.Label_uslov_pojavljivanja.BackColor = System.Drawing.SystemColors.Control
        Me.Label_uslov_pojavljivanja.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_uslov_pojavljivanja.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_uslov_pojavljivanja.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_uslov_pojavljivanja.Location = New System.Drawing.Point(16, 53)
        Me.Label_uslov_pojavljivanja.Name = "Label_uslov_pojavljivanja"
        Me.Label_uslov_pojavljivanja.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_uslov_pojavljivanja.Size = New System.Drawing.Size(192, 17)
        Me.Label_uslov_pojavljivanja.TabIndex = 8
        Me.Label_uslov_pojavljivanja.Text = "Uslov pojavljivanja"
        '
        'nova_vrsta_ok
        '
        Me.AcceptButton = Me.btn_unesi
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btn_odustani
        Me.ClientSize = New System.Drawing.Size(428, 272)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtFormula)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.btn_odustani)
        Me.Controls.Add(Me.btn_unesi)
        Me.Controls.Add(Me.txt_naziv)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label_uslov_pojavljivanja)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "nova_vrsta_ok"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Nova grupacija delova"
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents rd_visina As OPP3CustomControls.xRadioButton
    Public WithEvents rd_sirina As OPP3CustomControls.xRadioButton
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents btn_odustani As OPP3CustomControls.xButton
    Public WithEvents btn_unesi As OPP3CustomControls.xButton
    Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents rd_sirina_VM As OPP3CustomControls.xRadioButton
    Public WithEvents txtFormula As OPP3CustomControls.xTextBox
    Public WithEvents Label_uslov_pojavljivanja As System.Windows.Forms.Label
    Public WithEvents rd_visina_VM As OPP3CustomControls.xRadioButton
#End Region
End Class
