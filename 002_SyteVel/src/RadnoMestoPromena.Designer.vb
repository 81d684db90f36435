<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RadnoMestoPromena
    Inherits LocalizedForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TextBox_naziv As OPP3CustomControls.xTextBox
    Friend WithEvents Label_Naziv As System.Windows.Forms.Label
    Friend WithEvents Label_opis As System.Windows.Forms.Label
    Friend WithEvents TextBox_opis As OPP3CustomControls.xTextBox
    Friend WithEvents button_unesi As OPP3CustomControls.xButton
    Friend WithEvents Button_odustani As OPP3CustomControls.xButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox_naziv = New OPP3CustomControls.xTextBox
        Me.TextBox_opis = New OPP3CustomControls.xTextBox
        Me.Label_Naziv = New System.Windows.Forms.Label
        Me.Label_opis = New System.Windows.Forms.Label
        Me.button_unesi = New OPP3CustomControls.xButton
        Me.Button_odustani = New OPP3CustomControls.xButton
        Me.SuspendLayout()
        '
        'TextBox_naziv
        '
        Me.TextBox_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.TextBox_naziv.ForeColor = System.Drawing.Color.Black
        Me.TextBox_naziv.Location = New System.Drawing.Point(10, 24)
        Me.TextBox_naziv.Mandatory = True
        Me.TextBox_naziv.Multiline = True
        Me.TextBox_naziv.Name = "TextBox_naziv"
        Me.TextBox_naziv.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox_naziv.Size = New System.Drawing.Size(293, 48)
        Me.TextBox_naziv.TabIndex = 0
        '
        'TextBox_opis
        '
        Me.TextBox_opis.Location = New System.Drawing.Point(10, 99)
        Me.TextBox_opis.Multiline = True
        Me.TextBox_opis.Name = "TextBox_opis"
        Me.TextBox_opis.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox_opis.Size = New System.Drawing.Size(293, 60)
        Me.TextBox_opis.TabIndex = 1
        '
        'Label_Naziv
        '
        Me.Label_Naziv.Location = New System.Drawing.Point(10, 8)
        Me.Label_Naziv.Name = "Label_Naziv"
        Me.Label_Naziv.Size = New System.Drawing.Size(280, 16)
        Me.Label_Naziv.TabIndex = 2
        Me.Label_Naziv.Text = "Naziv"
        '
        'Label_opis
        '
        Me.Label_opis.Location = New System.Drawing.Point(10, 80)
        Me.Label_opis.Name = "Label_opis"
        Me.Label_opis.Size = New System.Drawing.Size(280, 16)
        Me.Label_opis.TabIndex = 3
        Me.Label_opis.Text = "Opis"
        '
        'button_unesi
        '
        Me.button_unesi.Location = New System.Drawing.Point(67, 201)
        Me.button_unesi.Name = "button_unesi"
        Me.button_unesi.Size = New System.Drawing.Size(114, 22)
        Me.button_unesi.TabIndex = 4
        Me.button_unesi.Text = "Unesi"
        '
        'Button_odustani
        '
        Me.Button_odustani.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_odustani.Location = New System.Drawing.Point(189, 201)
        Me.Button_odustani.Name = "Button_odustani"
        Me.Button_odustani.Size = New System.Drawing.Size(114, 22)
        Me.Button_odustani.TabIndex = 5
        Me.Button_odustani.Text = "Odustani"
        '
        'RadnoMestoPromena
        '
        Me.AcceptButton = Me.button_unesi
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.Button_odustani
        Me.ClientSize = New System.Drawing.Size(314, 235)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button_odustani)
        Me.Controls.Add(Me.button_unesi)
        Me.Controls.Add(Me.Label_opis)
        Me.Controls.Add(Me.Label_Naziv)
        Me.Controls.Add(Me.TextBox_opis)
        Me.Controls.Add(Me.TextBox_naziv)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "RadnoMestoPromena"
        Me.ShowInTaskbar = False
        Me.Text = "Promena podataka"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
