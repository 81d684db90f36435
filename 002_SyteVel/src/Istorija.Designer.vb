Partial Class Istorija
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
    Public WithEvents cmb_datum As OPP3CustomControls.xComboBox
    Public WithEvents btn_zatvori As OPP3CustomControls.xButton
    Public WithEvents btn_izbrisi As OPP3CustomControls.xButton
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lst_istorija As System.Windows.Forms.ListView
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmb_datum = New OPP3CustomControls.xComboBox
        Me.btn_zatvori = New OPP3CustomControls.xButton
        Me.btn_izbrisi = New OPP3CustomControls.xButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.lst_istorija = New System.Windows.Forms.ListView
        Me.SuspendLayout()
        '
        'cmb_datum
        '
        Me.cmb_datum.BackColor = System.Drawing.Color.White
        Me.cmb_datum.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_datum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_datum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_datum.ForeColor = System.Drawing.Color.Black
        Me.cmb_datum.Location = New System.Drawing.Point(16, 24)
        Me.cmb_datum.Mandatory = False
        Me.cmb_datum.Name = "cmb_datum"
        Me.cmb_datum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_datum.Size = New System.Drawing.Size(240, 22)
        Me.cmb_datum.TabIndex = 3
        '
        'btn_zatvori
        '
        Me.btn_zatvori.BackColor = System.Drawing.SystemColors.Control
        Me.btn_zatvori.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_zatvori.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_zatvori.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_zatvori.Location = New System.Drawing.Point(456, 312)
        Me.btn_zatvori.Name = "btn_zatvori"
        Me.btn_zatvori.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_zatvori.Size = New System.Drawing.Size(129, 25)
        Me.btn_zatvori.TabIndex = 1
        Me.btn_zatvori.Text = "Zatvori dijalog"
        Me.btn_zatvori.UseVisualStyleBackColor = False
        '
        'btn_izbrisi
        '
        Me.btn_izbrisi.BackColor = System.Drawing.SystemColors.Control
        Me.btn_izbrisi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_izbrisi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_izbrisi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_izbrisi.Location = New System.Drawing.Point(320, 312)
        Me.btn_izbrisi.Name = "btn_izbrisi"
        Me.btn_izbrisi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_izbrisi.Size = New System.Drawing.Size(129, 25)
        Me.btn_izbrisi.TabIndex = 0
        Me.btn_izbrisi.Text = "Izbrisi istoriju"
        Me.btn_izbrisi.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(224, 17)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Datum i vreme pocetka rada"
        '
        'lst_istorija
        '
        Me.lst_istorija.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lst_istorija.FullRowSelect = True
        Me.lst_istorija.GridLines = True
        Me.lst_istorija.HideSelection = False
        Me.lst_istorija.Location = New System.Drawing.Point(16, 56)
        Me.lst_istorija.MultiSelect = False
        Me.lst_istorija.Name = "lst_istorija"
        Me.lst_istorija.Size = New System.Drawing.Size(568, 248)
        Me.lst_istorija.TabIndex = 5
        Me.lst_istorija.UseCompatibleStateImageBehavior = False
        Me.lst_istorija.View = System.Windows.Forms.View.Details
        '
        'Istorija
        '
        Me.AcceptButton = Me.btn_zatvori
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(599, 351)
        Me.ControlBox = False
        Me.Controls.Add(Me.lst_istorija)
        Me.Controls.Add(Me.cmb_datum)
        Me.Controls.Add(Me.btn_zatvori)
        Me.Controls.Add(Me.btn_izbrisi)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Istorija"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Istorija"
        Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
