<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Kopiranje_vrsta_ok
    Inherits LocalizedForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents btn_odustani As OPP3CustomControls.xButton
    Public WithEvents btn_kopiranje As OPP3CustomControls.xButton
    Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Public WithEvents lst_vrste_okova As OPP3CustomControls.xListBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.btn_odustani = New OPP3CustomControls.xButton()
        Me.btn_kopiranje = New OPP3CustomControls.xButton()
        Me.txt_naziv = New OPP3CustomControls.xTextBox()
        Me.lst_vrste_okova = New OPP3CustomControls.xListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btn_odustani
        '
        Me.btn_odustani.BackColor = System.Drawing.SystemColors.Control
        Me.btn_odustani.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_odustani.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_odustani.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_odustani.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_odustani.Location = New System.Drawing.Point(224, 232)
        Me.btn_odustani.Name = "btn_odustani"
        Me.btn_odustani.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_odustani.Size = New System.Drawing.Size(192, 25)
        Me.btn_odustani.TabIndex = 5
        Me.btn_odustani.Text = "Odustani"
        Me.btn_odustani.UseVisualStyleBackColor = False
        '
        'btn_kopiranje
        '
        Me.btn_kopiranje.BackColor = System.Drawing.SystemColors.Control
        Me.btn_kopiranje.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_kopiranje.Enabled = False
        Me.btn_kopiranje.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_kopiranje.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_kopiranje.Location = New System.Drawing.Point(224, 192)
        Me.btn_kopiranje.Name = "btn_kopiranje"
        Me.btn_kopiranje.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_kopiranje.Size = New System.Drawing.Size(192, 33)
        Me.btn_kopiranje.TabIndex = 2
        Me.btn_kopiranje.Text = "Kopiranje"
        Me.btn_kopiranje.UseVisualStyleBackColor = False
        '
        'txt_naziv
        '
        Me.txt_naziv.AcceptsReturn = True
        Me.txt_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_naziv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_naziv.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_naziv.ForeColor = System.Drawing.Color.Black
        Me.txt_naziv.Location = New System.Drawing.Point(232, 32)
        Me.txt_naziv.Mandatory = True
        Me.txt_naziv.MaxLength = 0
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_naziv.Size = New System.Drawing.Size(184, 20)
        Me.txt_naziv.TabIndex = 1
        '
        'lst_vrste_okova
        '
        Me.lst_vrste_okova.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.lst_vrste_okova.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_vrste_okova.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_vrste_okova.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lst_vrste_okova.ItemHeight = 14
        Me.lst_vrste_okova.Location = New System.Drawing.Point(16, 24)
        Me.lst_vrste_okova.MandatoryState = OPP3CustomControls.ListBoxMandatoryState.lbms_items_required
        Me.lst_vrste_okova.Name = "lst_vrste_okova"
        Me.lst_vrste_okova.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_vrste_okova.Size = New System.Drawing.Size(200, 228)
        Me.lst_vrste_okova.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(232, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(184, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Naziv nove vrste delova"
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
        Me.Label1.Size = New System.Drawing.Size(200, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Vrste delova"
        '
        'Kopiranje_vrsta_ok
        '
        Me.AcceptButton = Me.btn_kopiranje
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btn_odustani
        Me.ClientSize = New System.Drawing.Size(426, 271)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_odustani)
        Me.Controls.Add(Me.btn_kopiranje)
        Me.Controls.Add(Me.txt_naziv)
        Me.Controls.Add(Me.lst_vrste_okova)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Kopiranje_vrsta_ok"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Kopiranje vrste delova"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
