<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RadnaMestaPridruzivanje
    Inherits LocalizedForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox_radnaMesta As System.Windows.Forms.GroupBox
    Friend WithEvents ListBox_radnaMesta As OPP3CustomControls.xListBox
    Friend WithEvents GroupBox_pridruzivanja As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_Tipovi As OPP3CustomControls.xComboBox
    Friend WithEvents ComboBox_Serije As OPP3CustomControls.xComboBox
    Friend WithEvents Label_tipovi As System.Windows.Forms.Label
    Friend WithEvents Label_serije As System.Windows.Forms.Label
    Friend WithEvents Label_artikli As System.Windows.Forms.Label
    Friend WithEvents ButtonOK As OPP3CustomControls.xButton
    Friend WithEvents ButtonCancel As OPP3CustomControls.xButton
    Friend WithEvents XButton_toggle_check As OPP3CustomControls.xButton
    Friend WithEvents ListBox_artikli As System.Windows.Forms.CheckedListBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox_radnaMesta = New System.Windows.Forms.GroupBox
        Me.ListBox_radnaMesta = New OPP3CustomControls.xListBox
        Me.GroupBox_pridruzivanja = New System.Windows.Forms.GroupBox
        Me.XButton_toggle_check = New OPP3CustomControls.xButton
        Me.ListBox_artikli = New System.Windows.Forms.CheckedListBox
        Me.Label_artikli = New System.Windows.Forms.Label
        Me.Label_serije = New System.Windows.Forms.Label
        Me.Label_tipovi = New System.Windows.Forms.Label
        Me.ComboBox_Serije = New OPP3CustomControls.xComboBox
        Me.ComboBox_Tipovi = New OPP3CustomControls.xComboBox
        Me.ButtonOK = New OPP3CustomControls.xButton
        Me.ButtonCancel = New OPP3CustomControls.xButton
        Me.GroupBox_radnaMesta.SuspendLayout()
        Me.GroupBox_pridruzivanja.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_radnaMesta
        '
        Me.GroupBox_radnaMesta.Anchor = CType(CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_radnaMesta.Controls.Add(Me.ListBox_radnaMesta)
        Me.GroupBox_radnaMesta.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox_radnaMesta.Name = "GroupBox_radnaMesta"
        Me.GroupBox_radnaMesta.Size = New System.Drawing.Size(280, 381)
        Me.GroupBox_radnaMesta.TabIndex = 0
        Me.GroupBox_radnaMesta.TabStop = False
        Me.GroupBox_radnaMesta.Text = "Definisana radna mesta"
        '
        'ListBox_radnaMesta
        '
        Me.ListBox_radnaMesta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox_radnaMesta.BackColor = System.Drawing.Color.White
        Me.ListBox_radnaMesta.Location = New System.Drawing.Point(16, 24)
        Me.ListBox_radnaMesta.Name = "ListBox_radnaMesta"
        Me.ListBox_radnaMesta.Size = New System.Drawing.Size(248, 329)
        Me.ListBox_radnaMesta.TabIndex = 0
        '
        'GroupBox_pridruzivanja
        '
        Me.GroupBox_pridruzivanja.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_pridruzivanja.Controls.Add(Me.XButton_toggle_check)
        Me.GroupBox_pridruzivanja.Controls.Add(Me.ListBox_artikli)
        Me.GroupBox_pridruzivanja.Controls.Add(Me.Label_artikli)
        Me.GroupBox_pridruzivanja.Controls.Add(Me.Label_serije)
        Me.GroupBox_pridruzivanja.Controls.Add(Me.Label_tipovi)
        Me.GroupBox_pridruzivanja.Controls.Add(Me.ComboBox_Serije)
        Me.GroupBox_pridruzivanja.Controls.Add(Me.ComboBox_Tipovi)
        Me.GroupBox_pridruzivanja.Location = New System.Drawing.Point(296, 8)
        Me.GroupBox_pridruzivanja.Name = "GroupBox_pridruzivanja"
        Me.GroupBox_pridruzivanja.Size = New System.Drawing.Size(288, 381)
        Me.GroupBox_pridruzivanja.TabIndex = 1
        Me.GroupBox_pridruzivanja.TabStop = False
        Me.GroupBox_pridruzivanja.Text = "Pridruzivanja"
        '
        'XButton_toggle_check
        '
        Me.XButton_toggle_check.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XButton_toggle_check.Location = New System.Drawing.Point(16, 337)
        Me.XButton_toggle_check.Name = "XButton_toggle_check"
        Me.XButton_toggle_check.Size = New System.Drawing.Size(256, 23)
        Me.XButton_toggle_check.TabIndex = 7
        Me.XButton_toggle_check.Text = "Cekiraj / decekiraj sve"
        Me.XButton_toggle_check.UseVisualStyleBackColor = True
        '
        'ListBox_artikli
        '
        Me.ListBox_artikli.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox_artikli.CheckOnClick = True
        Me.ListBox_artikli.Location = New System.Drawing.Point(16, 136)
        Me.ListBox_artikli.Name = "ListBox_artikli"
        Me.ListBox_artikli.Size = New System.Drawing.Size(256, 184)
        Me.ListBox_artikli.TabIndex = 6
        '
        'Label_artikli
        '
        Me.Label_artikli.Location = New System.Drawing.Point(16, 120)
        Me.Label_artikli.Name = "Label_artikli"
        Me.Label_artikli.Size = New System.Drawing.Size(264, 16)
        Me.Label_artikli.TabIndex = 5
        Me.Label_artikli.Text = "Elementi konstrukcije"
        '
        'Label_serije
        '
        Me.Label_serije.Location = New System.Drawing.Point(16, 64)
        Me.Label_serije.Name = "Label_serije"
        Me.Label_serije.Size = New System.Drawing.Size(264, 16)
        Me.Label_serije.TabIndex = 3
        Me.Label_serije.Text = "Grupe artikala"
        '
        'Label_tipovi
        '
        Me.Label_tipovi.Location = New System.Drawing.Point(16, 24)
        Me.Label_tipovi.Name = "Label_tipovi"
        Me.Label_tipovi.Size = New System.Drawing.Size(256, 16)
        Me.Label_tipovi.TabIndex = 2
        Me.Label_tipovi.Text = "Tipovi artikala"
        '
        'ComboBox_Serije
        '
        Me.ComboBox_Serije.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox_Serije.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_Serije.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Serije.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_Serije.Location = New System.Drawing.Point(16, 80)
        Me.ComboBox_Serije.Name = "ComboBox_Serije"
        Me.ComboBox_Serije.Size = New System.Drawing.Size(256, 21)
        Me.ComboBox_Serije.Sorted = True
        Me.ComboBox_Serije.TabIndex = 1
        '
        'ComboBox_Tipovi
        '
        Me.ComboBox_Tipovi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox_Tipovi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_Tipovi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Tipovi.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_Tipovi.Location = New System.Drawing.Point(16, 40)
        Me.ComboBox_Tipovi.Name = "ComboBox_Tipovi"
        Me.ComboBox_Tipovi.Size = New System.Drawing.Size(256, 21)
        Me.ComboBox_Tipovi.TabIndex = 0
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.Location = New System.Drawing.Point(592, 13)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(168, 32)
        Me.ButtonOK.TabIndex = 2
        Me.ButtonOK.Text = "Sacuvaj izmene"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(592, 52)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(168, 32)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = "Odustani"
        '
        'RadnaMestaPridruzivanje
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(768, 424)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupBox_pridruzivanja)
        Me.Controls.Add(Me.GroupBox_radnaMesta)
        Me.MinimumSize = New System.Drawing.Size(776, 432)
        Me.Name = "RadnaMestaPridruzivanje"
        Me.ShowInTaskbar = False
        Me.Text = "Pridruzivanje radnih mesta"
        Me.GroupBox_radnaMesta.ResumeLayout(False)
        Me.GroupBox_pridruzivanja.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
