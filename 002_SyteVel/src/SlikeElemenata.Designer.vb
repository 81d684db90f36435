<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SlikeElemenata
    Inherits LocalizedForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.frm_bitmap = New System.Windows.Forms.GroupBox()
        Me.lst_bitmap = New OPP3CustomControls.xListBox()
        Me.opt_postojeca = New OPP3CustomControls.xRadioButton()
        Me.btn_open_dijalog = New OPP3CustomControls.xButton()
        Me.txt_putanja = New OPP3CustomControls.xTextBox()
        Me.opt_nova = New OPP3CustomControls.xRadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CommonDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Button_OK = New OPP3CustomControls.xButton()
        Me.Button_Cancel = New OPP3CustomControls.xButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton5 = New OPP3CustomControls.xRadioButton()
        Me.RadioButton4 = New OPP3CustomControls.xRadioButton()
        Me.RadioButton3 = New OPP3CustomControls.xRadioButton()
        Me.RadioButton2 = New OPP3CustomControls.xRadioButton()
        Me.frm_bitmap.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'frm_bitmap
        '
        Me.frm_bitmap.Controls.Add(Me.lst_bitmap)
        Me.frm_bitmap.Controls.Add(Me.opt_postojeca)
        Me.frm_bitmap.Controls.Add(Me.btn_open_dijalog)
        Me.frm_bitmap.Controls.Add(Me.txt_putanja)
        Me.frm_bitmap.Controls.Add(Me.opt_nova)
        Me.frm_bitmap.Location = New System.Drawing.Point(12, 12)
        Me.frm_bitmap.Name = "frm_bitmap"
        Me.frm_bitmap.Size = New System.Drawing.Size(288, 266)
        Me.frm_bitmap.TabIndex = 8
        Me.frm_bitmap.TabStop = False
        Me.frm_bitmap.Text = "Podaci o bitmapi"
        '
        'lst_bitmap
        '
        Me.lst_bitmap.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.lst_bitmap.Location = New System.Drawing.Point(16, 88)
        Me.lst_bitmap.MandatoryState = OPP3CustomControls.ListBoxMandatoryState.lbms_items_required
        Me.lst_bitmap.Name = "lst_bitmap"
        Me.lst_bitmap.Size = New System.Drawing.Size(216, 160)
        Me.lst_bitmap.TabIndex = 4
        '
        'opt_postojeca
        '
        Me.opt_postojeca.Location = New System.Drawing.Point(16, 64)
        Me.opt_postojeca.Name = "opt_postojeca"
        Me.opt_postojeca.Size = New System.Drawing.Size(216, 24)
        Me.opt_postojeca.TabIndex = 3
        Me.opt_postojeca.Text = "Postojeca bitmapa"
        '
        'btn_open_dijalog
        '
        Me.btn_open_dijalog.Location = New System.Drawing.Point(240, 40)
        Me.btn_open_dijalog.Name = "btn_open_dijalog"
        Me.btn_open_dijalog.Size = New System.Drawing.Size(32, 24)
        Me.btn_open_dijalog.TabIndex = 2
        Me.btn_open_dijalog.Text = "..."
        '
        'txt_putanja
        '
        Me.txt_putanja.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_putanja.ForeColor = System.Drawing.Color.Black
        Me.txt_putanja.Location = New System.Drawing.Point(16, 40)
        Me.txt_putanja.Mandatory = True
        Me.txt_putanja.Name = "txt_putanja"
        Me.txt_putanja.Size = New System.Drawing.Size(216, 20)
        Me.txt_putanja.TabIndex = 1
        '
        'opt_nova
        '
        Me.opt_nova.Location = New System.Drawing.Point(16, 16)
        Me.opt_nova.Name = "opt_nova"
        Me.opt_nova.Size = New System.Drawing.Size(224, 24)
        Me.opt_nova.TabIndex = 0
        Me.opt_nova.Text = "Nova bitmapa"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(315, 17)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(298, 261)
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'Button_OK
        '
        Me.Button_OK.Location = New System.Drawing.Point(629, 17)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(160, 30)
        Me.Button_OK.TabIndex = 12
        Me.Button_OK.Text = "Unesi podatke"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'Button_Cancel
        '
        Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel.Location = New System.Drawing.Point(629, 52)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(160, 23)
        Me.Button_Cancel.TabIndex = 13
        Me.Button_Cancel.Text = "Odustani"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton5)
        Me.GroupBox1.Controls.Add(Me.RadioButton4)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Location = New System.Drawing.Point(629, 141)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(160, 137)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Nacin prikaza"
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(16, 100)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(69, 17)
        Me.RadioButton5.TabIndex = 4
        Me.RadioButton5.Text = "Uvecano"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(16, 77)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(80, 17)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.Text = "Razvuceno"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Location = New System.Drawing.Point(16, 31)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(70, 17)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Normalno"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(16, 54)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(73, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Centrirano"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'SlikeElemenata
        '
        Me.AcceptButton = Me.Button_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button_Cancel
        Me.ClientSize = New System.Drawing.Size(800, 292)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.frm_bitmap)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "SlikeElemenata"
        Me.ShowInTaskbar = False
        Me.Text = "Slike elemenata"
        Me.frm_bitmap.ResumeLayout(False)
        Me.frm_bitmap.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents frm_bitmap As System.Windows.Forms.GroupBox
    Friend WithEvents lst_bitmap As OPP3CustomControls.xListBox
    Friend WithEvents opt_postojeca As OPP3CustomControls.xRadioButton
    Friend WithEvents btn_open_dijalog As OPP3CustomControls.xButton
    Friend WithEvents txt_putanja As OPP3CustomControls.xTextBox
    Friend WithEvents opt_nova As OPP3CustomControls.xRadioButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents CommonDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button_OK As OPP3CustomControls.xButton
    Friend WithEvents Button_Cancel As OPP3CustomControls.xButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton5 As OPP3CustomControls.xRadioButton
    Friend WithEvents RadioButton4 As OPP3CustomControls.xRadioButton
    Friend WithEvents RadioButton3 As OPP3CustomControls.xRadioButton
    Friend WithEvents RadioButton2 As OPP3CustomControls.xRadioButton
End Class
