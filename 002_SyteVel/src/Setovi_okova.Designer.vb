Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Setovi_okova
    Inherits SyteVel.LocalizedForm
    Private components As System.ComponentModel.IContainer
    Public WithEvents lbl_naziv As System.Windows.Forms.Label
    Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Public WithEvents lbl_simbol As System.Windows.Forms.Label
    Public WithEvents cmb_simbol As OPP3CustomControls.xComboBox
    Public WithEvents btn_unesi As OPP3CustomControls.xButton
    Public WithEvents btn_odustani As OPP3CustomControls.xButton

    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbl_naziv = New System.Windows.Forms.Label
        Me.txt_naziv = New OPP3CustomControls.xTextBox
        Me.lbl_simbol = New System.Windows.Forms.Label
        Me.cmb_simbol = New OPP3CustomControls.xComboBox
        Me.btn_unesi = New OPP3CustomControls.xButton
        Me.btn_odustani = New OPP3CustomControls.xButton
        Me.SuspendLayout()
        '
        'lbl_naziv
        '
        Me.lbl_naziv.Location = New System.Drawing.Point(16, 19)
        Me.lbl_naziv.Name = "lbl_naziv"
        Me.lbl_naziv.Size = New System.Drawing.Size(128, 16)
        Me.lbl_naziv.TabIndex = 0
        Me.lbl_naziv.Text = "Naziv"
        '
        'txt_naziv
        '
        Me.txt_naziv.Location = New System.Drawing.Point(152, 16)
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.Size = New System.Drawing.Size(175, 20)
        Me.txt_naziv.TabIndex = 1
        Me.txt_naziv.Text = ""
        '
        'lbl_simbol
        '
        Me.lbl_simbol.Location = New System.Drawing.Point(16, 47)
        Me.lbl_simbol.Name = "lbl_simbol"
        Me.lbl_simbol.Size = New System.Drawing.Size(128, 16)
        Me.lbl_simbol.TabIndex = 2
        Me.lbl_simbol.Text = "Vrsta otvaranja"
        '
        'cmb_simbol
        '
        Me.cmb_simbol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_simbol.Location = New System.Drawing.Point(152, 44)
        Me.cmb_simbol.Name = "cmb_simbol"
        Me.cmb_simbol.Size = New System.Drawing.Size(175, 22)
        Me.cmb_simbol.TabIndex = 3
        '
        'btn_unesi
        '
        Me.btn_unesi.Location = New System.Drawing.Point(344, 16)
        Me.btn_unesi.Name = "btn_unesi"
        Me.btn_unesi.Size = New System.Drawing.Size(136, 32)
        Me.btn_unesi.TabIndex = 4
        Me.btn_unesi.Text = "Sacuvaj"
        '
        'btn_odustani
        '
        Me.btn_odustani.Location = New System.Drawing.Point(344, 56)
        Me.btn_odustani.Name = "btn_odustani"
        Me.btn_odustani.Size = New System.Drawing.Size(136, 32)
        Me.btn_odustani.TabIndex = 5
        Me.btn_odustani.Text = "Odustani"
        '
        'Setovi_okova
        '
        Me.AcceptButton = Me.btn_unesi
        Me.CancelButton = Me.btn_odustani
        Me.ClientSize = New System.Drawing.Size(500, 104)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_odustani)
        Me.Controls.Add(Me.btn_unesi)
        Me.Controls.Add(Me.cmb_simbol)
        Me.Controls.Add(Me.lbl_simbol)
        Me.Controls.Add(Me.txt_naziv)
        Me.Controls.Add(Me.lbl_naziv)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Setovi_okova"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set okova"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
