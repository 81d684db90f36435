<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CeneDoradaRoletni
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

    Friend WithEvents GroupBox_cena As System.Windows.Forms.GroupBox
    Friend WithEvents Label_klijenti As System.Windows.Forms.Label
    Friend WithEvents TextBox_cena As OPP3CustomControls.xTextBox
    Friend WithEvents button_cena As OPP3CustomControls.xButton
    Friend WithEvents ButtonCancel As OPP3CustomControls.xButton
    Friend WithEvents ButtonOK As OPP3CustomControls.xButton
    Friend WithEvents lst_cene As System.Windows.Forms.ListView
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lst_cene = New System.Windows.Forms.ListView
        Me.GroupBox_cena = New System.Windows.Forms.GroupBox
        Me.button_cena = New OPP3CustomControls.xButton
        Me.TextBox_cena = New OPP3CustomControls.xTextBox
        Me.Label_klijenti = New System.Windows.Forms.Label
        Me.ButtonCancel = New OPP3CustomControls.xButton
        Me.ButtonOK = New OPP3CustomControls.xButton
        Me.GroupBox_cena.SuspendLayout()
        Me.SuspendLayout()
        '
        'lst_cene
        '
        Me.lst_cene.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lst_cene.FullRowSelect = True
        Me.lst_cene.GridLines = True
        Me.lst_cene.HideSelection = False
        Me.lst_cene.Location = New System.Drawing.Point(16, 32)
        Me.lst_cene.MultiSelect = False
        Me.lst_cene.Name = "lst_cene"
        Me.lst_cene.Size = New System.Drawing.Size(280, 344)
        Me.lst_cene.TabIndex = 12
        Me.lst_cene.UseCompatibleStateImageBehavior = False
        Me.lst_cene.View = System.Windows.Forms.View.Details
        '
        'GroupBox_cena
        '
        Me.GroupBox_cena.Controls.Add(Me.button_cena)
        Me.GroupBox_cena.Controls.Add(Me.TextBox_cena)
        Me.GroupBox_cena.Location = New System.Drawing.Point(312, 24)
        Me.GroupBox_cena.Name = "GroupBox_cena"
        Me.GroupBox_cena.Size = New System.Drawing.Size(152, 104)
        Me.GroupBox_cena.TabIndex = 13
        Me.GroupBox_cena.TabStop = False
        Me.GroupBox_cena.Text = "Cena"
        '
        'button_cena
        '
        Me.button_cena.Enabled = False
        Me.button_cena.Location = New System.Drawing.Point(16, 64)
        Me.button_cena.Name = "button_cena"
        Me.button_cena.Size = New System.Drawing.Size(120, 23)
        Me.button_cena.TabIndex = 1
        Me.button_cena.Text = "Unesi cenu"
        '
        'TextBox_cena
        '
        Me.TextBox_cena.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.TextBox_cena.Enabled = False
        Me.TextBox_cena.ForeColor = System.Drawing.Color.Black
        Me.TextBox_cena.Location = New System.Drawing.Point(16, 32)
        Me.TextBox_cena.Name = "TextBox_cena"
        Me.TextBox_cena.Size = New System.Drawing.Size(120, 20)
        Me.TextBox_cena.TabIndex = 0
        Me.TextBox_cena.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label_klijenti
        '
        Me.Label_klijenti.Location = New System.Drawing.Point(16, 8)
        Me.Label_klijenti.Name = "Label_klijenti"
        Me.Label_klijenti.Size = New System.Drawing.Size(272, 16)
        Me.Label_klijenti.TabIndex = 14
        Me.Label_klijenti.Text = "Cene dorade za klijente"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(312, 352)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(152, 24)
        Me.ButtonCancel.TabIndex = 15
        Me.ButtonCancel.Text = "Odustani"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(312, 312)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(152, 32)
        Me.ButtonOK.TabIndex = 16
        Me.ButtonOK.Text = "Unesi"
        '
        'CeneDoradaRoletni
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(474, 397)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.Label_klijenti)
        Me.Controls.Add(Me.GroupBox_cena)
        Me.Controls.Add(Me.lst_cene)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "CeneDoradaRoletni"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cene Dorada Roletni"
        Me.GroupBox_cena.ResumeLayout(False)
        Me.GroupBox_cena.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
