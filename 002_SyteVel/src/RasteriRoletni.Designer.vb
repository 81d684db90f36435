<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RasteriRoletni
    Inherits LocalizedForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label_grp_prof As System.Windows.Forms.Label
    Friend WithEvents ComboBox_grp_prof As OPP3CustomControls.xComboBox
    Friend WithEvents ListBox_rasteri As OPP3CustomControls.xListBox
    Friend WithEvents Button_promena As OPP3CustomControls.xButton
    Friend WithEvents Button_obrisi As OPP3CustomControls.xButton
    Friend WithEvents ButtonOK As OPP3CustomControls.xButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label_grp_prof = New System.Windows.Forms.Label
        Me.ComboBox_grp_prof = New OPP3CustomControls.xComboBox
        Me.ListBox_rasteri = New OPP3CustomControls.xListBox
        Me.Button_promena = New OPP3CustomControls.xButton
        Me.Button_obrisi = New OPP3CustomControls.xButton
        Me.ButtonOK = New OPP3CustomControls.xButton
        Me.SuspendLayout()
        '
        'Label_grp_prof
        '
        Me.Label_grp_prof.Location = New System.Drawing.Point(16, 16)
        Me.Label_grp_prof.Name = "Label_grp_prof"
        Me.Label_grp_prof.Size = New System.Drawing.Size(240, 16)
        Me.Label_grp_prof.TabIndex = 0
        Me.Label_grp_prof.Text = "Serija profila"
        '
        'ComboBox_grp_prof
        '
        Me.ComboBox_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_grp_prof.Location = New System.Drawing.Point(16, 32)
        Me.ComboBox_grp_prof.Name = "ComboBox_grp_prof"
        Me.ComboBox_grp_prof.Size = New System.Drawing.Size(248, 21)
        Me.ComboBox_grp_prof.Sorted = True
        Me.ComboBox_grp_prof.TabIndex = 1
        '
        'ListBox_rasteri
        '
        Me.ListBox_rasteri.BackColor = System.Drawing.Color.White
        Me.ListBox_rasteri.Location = New System.Drawing.Point(16, 64)
        Me.ListBox_rasteri.Name = "ListBox_rasteri"
        Me.ListBox_rasteri.Size = New System.Drawing.Size(248, 238)
        Me.ListBox_rasteri.TabIndex = 2
        '
        'Button_promena
        '
        Me.Button_promena.Enabled = False
        Me.Button_promena.Location = New System.Drawing.Point(280, 64)
        Me.Button_promena.Name = "Button_promena"
        Me.Button_promena.Size = New System.Drawing.Size(128, 32)
        Me.Button_promena.TabIndex = 3
        Me.Button_promena.Text = "Promena podataka"
        '
        'Button_obrisi
        '
        Me.Button_obrisi.Enabled = False
        Me.Button_obrisi.Location = New System.Drawing.Point(280, 104)
        Me.Button_obrisi.Name = "Button_obrisi"
        Me.Button_obrisi.Size = New System.Drawing.Size(128, 23)
        Me.Button_obrisi.TabIndex = 4
        Me.Button_obrisi.Text = "Obrisi raster"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(280, 272)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(128, 32)
        Me.ButtonOK.TabIndex = 6
        Me.ButtonOK.Text = "Zatvori dijalog"
        '
        'RasteriRoletni
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(424, 317)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.Button_obrisi)
        Me.Controls.Add(Me.Button_promena)
        Me.Controls.Add(Me.ListBox_rasteri)
        Me.Controls.Add(Me.ComboBox_grp_prof)
        Me.Controls.Add(Me.Label_grp_prof)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "RasteriRoletni"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Rasteri cena roletni"
        Me.ResumeLayout(False)

    End Sub

End Class
