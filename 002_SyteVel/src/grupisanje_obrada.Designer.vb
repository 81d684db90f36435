<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class grupisanje_obrada
    Inherits LocalizedForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btn_zavrsi_rad = New OPP3CustomControls.xButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btn_podrazumevana = New OPP3CustomControls.xButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_naziv = New OPP3CustomControls.xTextBox()
        Me.lst_grp_obrade = New OPP3CustomControls.xListBox()
        Me.btn_brisanje_grp_obrade = New OPP3CustomControls.xButton()
        Me.btn_promena_podataka = New OPP3CustomControls.xButton()
        Me.btn_nova_grp_obrada = New OPP3CustomControls.xButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lst_dostupne_formule = New OPP3CustomControls.xListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnIzbaci = New OPP3CustomControls.xButton()
        Me.btnUnesi = New OPP3CustomControls.xButton()
        Me.lst_pridruzene = New OPP3CustomControls.xListBox()
        Me.lst_dostupne_obrade = New OPP3CustomControls.xListBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_zavrsi_rad
        '
        Me.btn_zavrsi_rad.Location = New System.Drawing.Point(725, 334)
        Me.btn_zavrsi_rad.Name = "btn_zavrsi_rad"
        Me.btn_zavrsi_rad.Size = New System.Drawing.Size(120, 32)
        Me.btn_zavrsi_rad.TabIndex = 0
        Me.btn_zavrsi_rad.Text = "Zatvori dijalog"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btn_podrazumevana)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txt_naziv)
        Me.GroupBox1.Controls.Add(Me.lst_grp_obrade)
        Me.GroupBox1.Controls.Add(Me.btn_brisanje_grp_obrade)
        Me.GroupBox1.Controls.Add(Me.btn_promena_podataka)
        Me.GroupBox1.Controls.Add(Me.btn_nova_grp_obrada)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(376, 320)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Grupe obrada"
        '
        'btn_podrazumevana
        '
        Me.btn_podrazumevana.Location = New System.Drawing.Point(239, 269)
        Me.btn_podrazumevana.Name = "btn_podrazumevana"
        Me.btn_podrazumevana.Size = New System.Drawing.Size(124, 40)
        Me.btn_podrazumevana.TabIndex = 17
        Me.btn_podrazumevana.Text = "Podrazumevana obrada"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(236, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Naziv"
        '
        'txt_naziv
        '
        Me.txt_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_naziv.ForeColor = System.Drawing.Color.Black
        Me.txt_naziv.Location = New System.Drawing.Point(239, 32)
        Me.txt_naziv.Mandatory = True
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.Size = New System.Drawing.Size(124, 20)
        Me.txt_naziv.TabIndex = 10
        '
        'lst_grp_obrade
        '
        Me.lst_grp_obrade.BackColor = System.Drawing.Color.White
        Me.lst_grp_obrade.Location = New System.Drawing.Point(18, 32)
        Me.lst_grp_obrade.Name = "lst_grp_obrade"
        Me.lst_grp_obrade.Size = New System.Drawing.Size(206, 277)
        Me.lst_grp_obrade.TabIndex = 9
        '
        'btn_brisanje_grp_obrade
        '
        Me.btn_brisanje_grp_obrade.Location = New System.Drawing.Point(239, 144)
        Me.btn_brisanje_grp_obrade.Name = "btn_brisanje_grp_obrade"
        Me.btn_brisanje_grp_obrade.Size = New System.Drawing.Size(124, 32)
        Me.btn_brisanje_grp_obrade.TabIndex = 8
        Me.btn_brisanje_grp_obrade.Text = "Brisanje obrade"
        '
        'btn_promena_podataka
        '
        Me.btn_promena_podataka.Location = New System.Drawing.Point(239, 96)
        Me.btn_promena_podataka.Name = "btn_promena_podataka"
        Me.btn_promena_podataka.Size = New System.Drawing.Size(124, 40)
        Me.btn_promena_podataka.TabIndex = 7
        Me.btn_promena_podataka.Text = "Promena podataka"
        '
        'btn_nova_grp_obrada
        '
        Me.btn_nova_grp_obrada.Location = New System.Drawing.Point(239, 56)
        Me.btn_nova_grp_obrada.Name = "btn_nova_grp_obrada"
        Me.btn_nova_grp_obrada.Size = New System.Drawing.Size(124, 32)
        Me.btn_nova_grp_obrada.TabIndex = 6
        Me.btn_nova_grp_obrada.Text = "Novo grupisanje"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.lst_dostupne_formule)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.btnIzbaci)
        Me.GroupBox2.Controls.Add(Me.btnUnesi)
        Me.GroupBox2.Controls.Add(Me.lst_pridruzene)
        Me.GroupBox2.Controls.Add(Me.lst_dostupne_obrade)
        Me.GroupBox2.Location = New System.Drawing.Point(390, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(455, 320)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(168, 25)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Dostupne formule obrade"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lst_dostupne_formule
        '
        Me.lst_dostupne_formule.BackColor = System.Drawing.Color.White
        Me.lst_dostupne_formule.Location = New System.Drawing.Point(16, 148)
        Me.lst_dostupne_formule.Name = "lst_dostupne_formule"
        Me.lst_dostupne_formule.Size = New System.Drawing.Size(182, 160)
        Me.lst_dostupne_formule.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(256, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 16)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Pridruzene obrade"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 16)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Dostupne obrade"
        '
        'btnIzbaci
        '
        Me.btnIzbaci.BackColor = System.Drawing.SystemColors.Control
        Me.btnIzbaci.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnIzbaci.Enabled = False
        Me.btnIzbaci.FlatAppearance.BorderSize = 0
        Me.btnIzbaci.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIzbaci.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIzbaci.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnIzbaci.Image = Global.SyteVel.My.Resources.Resources.left
        Me.btnIzbaci.Location = New System.Drawing.Point(204, 200)
        Me.btnIzbaci.Name = "btnIzbaci"
        Me.btnIzbaci.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnIzbaci.Size = New System.Drawing.Size(49, 41)
        Me.btnIzbaci.TabIndex = 11
        Me.btnIzbaci.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnIzbaci.UseVisualStyleBackColor = False
        '
        'btnUnesi
        '
        Me.btnUnesi.BackColor = System.Drawing.SystemColors.Control
        Me.btnUnesi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnUnesi.Enabled = False
        Me.btnUnesi.FlatAppearance.BorderSize = 0
        Me.btnUnesi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUnesi.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUnesi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUnesi.Image = Global.SyteVel.My.Resources.Resources.right
        Me.btnUnesi.Location = New System.Drawing.Point(204, 152)
        Me.btnUnesi.Name = "btnUnesi"
        Me.btnUnesi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnUnesi.Size = New System.Drawing.Size(49, 41)
        Me.btnUnesi.TabIndex = 10
        Me.btnUnesi.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnUnesi.UseVisualStyleBackColor = False
        '
        'lst_pridruzene
        '
        Me.lst_pridruzene.BackColor = System.Drawing.Color.White
        Me.lst_pridruzene.Location = New System.Drawing.Point(259, 32)
        Me.lst_pridruzene.Name = "lst_pridruzene"
        Me.lst_pridruzene.Size = New System.Drawing.Size(181, 277)
        Me.lst_pridruzene.TabIndex = 1
        '
        'lst_dostupne_obrade
        '
        Me.lst_dostupne_obrade.BackColor = System.Drawing.Color.White
        Me.lst_dostupne_obrade.Location = New System.Drawing.Point(16, 32)
        Me.lst_dostupne_obrade.Name = "lst_dostupne_obrade"
        Me.lst_dostupne_obrade.Size = New System.Drawing.Size(182, 82)
        Me.lst_dostupne_obrade.TabIndex = 0
        '
        'grupisanje_obrada
        '
        Me.AcceptButton = Me.btn_zavrsi_rad
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(857, 377)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btn_zavrsi_rad)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MinimizeBox = False
        Me.Name = "grupisanje_obrada"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Grupisanje obrada"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_zavrsi_rad As OPP3CustomControls.xButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_brisanje_grp_obrade As OPP3CustomControls.xButton
    Friend WithEvents btn_promena_podataka As OPP3CustomControls.xButton
    Friend WithEvents btn_nova_grp_obrada As OPP3CustomControls.xButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lst_grp_obrade As OPP3CustomControls.xListBox
    Friend WithEvents lst_pridruzene As OPP3CustomControls.xListBox
    Public WithEvents btnIzbaci As OPP3CustomControls.xButton
    Public WithEvents btnUnesi As OPP3CustomControls.xButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lst_dostupne_obrade As OPP3CustomControls.xListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lst_dostupne_formule As OPP3CustomControls.xListBox
    Friend WithEvents btn_podrazumevana As OPP3CustomControls.xButton
End Class
