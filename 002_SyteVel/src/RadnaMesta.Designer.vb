Partial Class RadnaMesta
	Inherits LocalizedForm

	'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents ListBox_radnaMesta As OPP3CustomControls.xListBox
	Friend WithEvents button_novo As OPP3CustomControls.xButton
	Friend WithEvents Button_promena As OPP3CustomControls.xButton
	Friend WithEvents Button_obrisi As OPP3CustomControls.xButton
	Friend WithEvents ButtonOK As OPP3CustomControls.xButton
	Friend WithEvents GroupBox_radnaMesta As System.Windows.Forms.GroupBox
	Friend WithEvents TextBox_opis As OPP3CustomControls.xTextBox
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.ListBox_radnaMesta = New OPP3CustomControls.xListBox
        Me.button_novo = New OPP3CustomControls.xButton
        Me.Button_promena = New OPP3CustomControls.xButton
        Me.Button_obrisi = New OPP3CustomControls.xButton
        Me.ButtonOK = New OPP3CustomControls.xButton
        Me.GroupBox_radnaMesta = New System.Windows.Forms.GroupBox
        Me.TextBox_opis = New OPP3CustomControls.xTextBox
        Me.GroupBox_radnaMesta.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListBox_radnaMesta
        '
        Me.ListBox_radnaMesta.BackColor = System.Drawing.Color.White
        Me.ListBox_radnaMesta.Location = New System.Drawing.Point(16, 24)
        Me.ListBox_radnaMesta.Name = "ListBox_radnaMesta"
        Me.ListBox_radnaMesta.Size = New System.Drawing.Size(216, 238)
        Me.ListBox_radnaMesta.TabIndex = 0
        '
        'button_novo
        '
        Me.button_novo.Location = New System.Drawing.Point(248, 24)
        Me.button_novo.Name = "button_novo"
        Me.button_novo.Size = New System.Drawing.Size(152, 32)
        Me.button_novo.TabIndex = 2
        Me.button_novo.Text = "Novo radno mesto"
        '
        'Button_promena
        '
        Me.Button_promena.Enabled = False
        Me.Button_promena.Location = New System.Drawing.Point(248, 64)
        Me.Button_promena.Name = "Button_promena"
        Me.Button_promena.Size = New System.Drawing.Size(152, 32)
        Me.Button_promena.TabIndex = 3
        Me.Button_promena.Text = "Promena podataka"
        '
        'Button_obrisi
        '
        Me.Button_obrisi.Enabled = False
        Me.Button_obrisi.Location = New System.Drawing.Point(248, 104)
        Me.Button_obrisi.Name = "Button_obrisi"
        Me.Button_obrisi.Size = New System.Drawing.Size(152, 32)
        Me.Button_obrisi.TabIndex = 4
        Me.Button_obrisi.Text = "Obrisi radno mesto"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(272, 341)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(152, 32)
        Me.ButtonOK.TabIndex = 5
        Me.ButtonOK.Text = "Zatvori dijalog"
        '
        'GroupBox_radnaMesta
        '
        Me.GroupBox_radnaMesta.Controls.Add(Me.TextBox_opis)
        Me.GroupBox_radnaMesta.Controls.Add(Me.ListBox_radnaMesta)
        Me.GroupBox_radnaMesta.Controls.Add(Me.Button_obrisi)
        Me.GroupBox_radnaMesta.Controls.Add(Me.Button_promena)
        Me.GroupBox_radnaMesta.Controls.Add(Me.button_novo)
        Me.GroupBox_radnaMesta.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox_radnaMesta.Name = "GroupBox_radnaMesta"
        Me.GroupBox_radnaMesta.Size = New System.Drawing.Size(416, 328)
        Me.GroupBox_radnaMesta.TabIndex = 6
        Me.GroupBox_radnaMesta.TabStop = False
        Me.GroupBox_radnaMesta.Text = "Definisana radna mesta"
        '
        'TextBox_opis
        '
        Me.TextBox_opis.Location = New System.Drawing.Point(16, 272)
        Me.TextBox_opis.Multiline = True
        Me.TextBox_opis.Name = "TextBox_opis"
        Me.TextBox_opis.ReadOnly = True
        Me.TextBox_opis.Size = New System.Drawing.Size(216, 40)
        Me.TextBox_opis.TabIndex = 5
        '
        'RadnaMesta
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(433, 382)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox_radnaMesta)
        Me.Controls.Add(Me.ButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "RadnaMesta"
        Me.ShowInTaskbar = False
        Me.Text = "Radna mesta"
        Me.GroupBox_radnaMesta.ResumeLayout(False)
        Me.GroupBox_radnaMesta.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
