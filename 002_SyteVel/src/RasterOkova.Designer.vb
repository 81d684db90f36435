<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RasterOkova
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RasterOkova))
        Me.ButtonOK = New OPP3CustomControls.xButton
        Me.ButtonCancel = New OPP3CustomControls.xButton
        Me.ListBox_sir = New OPP3CustomControls.xListBox
        Me.TextBox_sir_donja = New OPP3CustomControls.xTextBox
        Me.TextBox_sir_korak = New OPP3CustomControls.xTextBox
        Me.TextBox_sir_gornja = New OPP3CustomControls.xTextBox
        Me.Button_sir_unesi = New OPP3CustomControls.xButton
        Me.Label_sir_donja = New System.Windows.Forms.Label
        Me.Label_sir_korak = New System.Windows.Forms.Label
        Me.Label_sir_gornja = New System.Windows.Forms.Label
        Me.GroupBox_sirina = New System.Windows.Forms.GroupBox
        Me.Button_sir_izbaci = New OPP3CustomControls.xButton
        Me.Radio_sir_inteval = New OPP3CustomControls.xRadioButton
        Me.Radio_sir_pojed = New OPP3CustomControls.xRadioButton
        Me.GroupBox_visina = New System.Windows.Forms.GroupBox
        Me.Button_vis_izbaci = New OPP3CustomControls.xButton
        Me.Radio_vis_inteval = New OPP3CustomControls.xRadioButton
        Me.Radio_vis_pojed = New OPP3CustomControls.xRadioButton
        Me.Label_vis_gornja = New System.Windows.Forms.Label
        Me.Label_vis_korak = New System.Windows.Forms.Label
        Me.Label_vis_donja = New System.Windows.Forms.Label
        Me.Button_vis_unesi = New OPP3CustomControls.xButton
        Me.TextBox_vis_gornja = New OPP3CustomControls.xTextBox
        Me.TextBox_vis_korak = New OPP3CustomControls.xTextBox
        Me.TextBox_vis_donja = New OPP3CustomControls.xTextBox
        Me.ListBox_vis = New OPP3CustomControls.xListBox
        Me.GroupBox_osnovni_podaci = New System.Windows.Forms.GroupBox
        Me.imgcmb_otvaranja = New SyteVel.ComboIcon
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Label5 = New System.Windows.Forms.Label
        Me.ComboBox_tip_ok = New OPP3CustomControls.xComboBox
        Me.Label_tip_ok = New System.Windows.Forms.Label
        Me.Label_grp_ok = New System.Windows.Forms.Label
        Me.ComboBox_grp_ok = New OPP3CustomControls.xComboBox
        Me.Label_opis = New System.Windows.Forms.Label
        Me.TextBox_opis = New OPP3CustomControls.xTextBox
        Me.Label_naziv = New System.Windows.Forms.Label
        Me.TextBox_naziv = New OPP3CustomControls.xTextBox
        Me.Button_kreiraj_raster = New OPP3CustomControls.xButton
        Me.CheckBox_generisi_cene = New OPP3CustomControls.xCheckBox
        Me.ProgressBar_raster = New System.Windows.Forms.ProgressBar
        Me.RadioButton_cene = New OPP3CustomControls.xRadioButton
        Me.RadioButton_sifre = New OPP3CustomControls.xRadioButton
        Me.Panel_textBoxContainer = New System.Windows.Forms.Panel
        Me.grid_sifre = New SourceGrid2.Grid
        Me.grid_cene = New SourceGrid2.Grid
        Me.XButton_generisi_raster = New OPP3CustomControls.xButton
        Me.NumericUpDown_zaokruzivanje = New System.Windows.Forms.NumericUpDown
        Me.GroupBox_generisanje_cena = New System.Windows.Forms.GroupBox
        Me.Label_grp_prof = New System.Windows.Forms.Label
        Me.XComboBox_grp_prof = New OPP3CustomControls.xComboBox
        Me.Label_zaokruzivanje = New System.Windows.Forms.Label
        Me.GroupBox_prikaz = New System.Windows.Forms.GroupBox
        Me.GroupBox_sirina.SuspendLayout()
        Me.GroupBox_visina.SuspendLayout()
        Me.GroupBox_osnovni_podaci.SuspendLayout()
        Me.Panel_textBoxContainer.SuspendLayout()
        CType(Me.NumericUpDown_zaokruzivanje, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_generisanje_cena.SuspendLayout()
        Me.GroupBox_prikaz.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.Location = New System.Drawing.Point(864, 613)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(186, 39)
        Me.ButtonOK.TabIndex = 26
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(864, 584)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(186, 23)
        Me.ButtonCancel.TabIndex = 27
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ListBox_sir
        '
        Me.ListBox_sir.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ListBox_sir.FormattingEnabled = True
        Me.ListBox_sir.Location = New System.Drawing.Point(208, 15)
        Me.ListBox_sir.MandatoryState = OPP3CustomControls.ListBoxMandatoryState.lbms_items_required
        Me.ListBox_sir.Name = "ListBox_sir"
        Me.ListBox_sir.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox_sir.Size = New System.Drawing.Size(83, 225)
        Me.ListBox_sir.TabIndex = 13
        '
        'TextBox_sir_donja
        '
        Me.TextBox_sir_donja.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.TextBox_sir_donja.ForeColor = System.Drawing.Color.Black
        Me.TextBox_sir_donja.Location = New System.Drawing.Point(113, 77)
        Me.TextBox_sir_donja.Mandatory = True
        Me.TextBox_sir_donja.Name = "TextBox_sir_donja"
        Me.TextBox_sir_donja.Size = New System.Drawing.Size(85, 20)
        Me.TextBox_sir_donja.TabIndex = 8
        '
        'TextBox_sir_korak
        '
        Me.TextBox_sir_korak.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.TextBox_sir_korak.Enabled = False
        Me.TextBox_sir_korak.ForeColor = System.Drawing.Color.Black
        Me.TextBox_sir_korak.Location = New System.Drawing.Point(113, 103)
        Me.TextBox_sir_korak.Mandatory = True
        Me.TextBox_sir_korak.Name = "TextBox_sir_korak"
        Me.TextBox_sir_korak.Size = New System.Drawing.Size(85, 20)
        Me.TextBox_sir_korak.TabIndex = 9
        '
        'TextBox_sir_gornja
        '
        Me.TextBox_sir_gornja.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.TextBox_sir_gornja.Enabled = False
        Me.TextBox_sir_gornja.ForeColor = System.Drawing.Color.Black
        Me.TextBox_sir_gornja.Location = New System.Drawing.Point(113, 129)
        Me.TextBox_sir_gornja.Mandatory = True
        Me.TextBox_sir_gornja.Name = "TextBox_sir_gornja"
        Me.TextBox_sir_gornja.Size = New System.Drawing.Size(85, 20)
        Me.TextBox_sir_gornja.TabIndex = 10
        '
        'Button_sir_unesi
        '
        Me.Button_sir_unesi.Location = New System.Drawing.Point(113, 187)
        Me.Button_sir_unesi.Name = "Button_sir_unesi"
        Me.Button_sir_unesi.Size = New System.Drawing.Size(85, 25)
        Me.Button_sir_unesi.TabIndex = 11
        Me.Button_sir_unesi.Text = "Unesi"
        Me.Button_sir_unesi.UseVisualStyleBackColor = True
        '
        'Label_sir_donja
        '
        Me.Label_sir_donja.Location = New System.Drawing.Point(10, 80)
        Me.Label_sir_donja.Name = "Label_sir_donja"
        Me.Label_sir_donja.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label_sir_donja.Size = New System.Drawing.Size(97, 20)
        Me.Label_sir_donja.TabIndex = 7
        Me.Label_sir_donja.Text = "Donja granica"
        '
        'Label_sir_korak
        '
        Me.Label_sir_korak.Location = New System.Drawing.Point(10, 106)
        Me.Label_sir_korak.Name = "Label_sir_korak"
        Me.Label_sir_korak.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label_sir_korak.Size = New System.Drawing.Size(97, 20)
        Me.Label_sir_korak.TabIndex = 8
        Me.Label_sir_korak.Text = "Korak"
        '
        'Label_sir_gornja
        '
        Me.Label_sir_gornja.Location = New System.Drawing.Point(10, 129)
        Me.Label_sir_gornja.Name = "Label_sir_gornja"
        Me.Label_sir_gornja.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label_sir_gornja.Size = New System.Drawing.Size(97, 20)
        Me.Label_sir_gornja.TabIndex = 9
        Me.Label_sir_gornja.Text = "Gornja granica"
        '
        'GroupBox_sirina
        '
        Me.GroupBox_sirina.Controls.Add(Me.Button_sir_izbaci)
        Me.GroupBox_sirina.Controls.Add(Me.Radio_sir_inteval)
        Me.GroupBox_sirina.Controls.Add(Me.Radio_sir_pojed)
        Me.GroupBox_sirina.Controls.Add(Me.Label_sir_gornja)
        Me.GroupBox_sirina.Controls.Add(Me.Label_sir_korak)
        Me.GroupBox_sirina.Controls.Add(Me.Label_sir_donja)
        Me.GroupBox_sirina.Controls.Add(Me.Button_sir_unesi)
        Me.GroupBox_sirina.Controls.Add(Me.TextBox_sir_gornja)
        Me.GroupBox_sirina.Controls.Add(Me.TextBox_sir_korak)
        Me.GroupBox_sirina.Controls.Add(Me.TextBox_sir_donja)
        Me.GroupBox_sirina.Controls.Add(Me.ListBox_sir)
        Me.GroupBox_sirina.Location = New System.Drawing.Point(242, 11)
        Me.GroupBox_sirina.Name = "GroupBox_sirina"
        Me.GroupBox_sirina.Size = New System.Drawing.Size(303, 251)
        Me.GroupBox_sirina.TabIndex = 2
        Me.GroupBox_sirina.TabStop = False
        Me.GroupBox_sirina.Text = "Falcne sirine"
        '
        'Button_sir_izbaci
        '
        Me.Button_sir_izbaci.Enabled = False
        Me.Button_sir_izbaci.Location = New System.Drawing.Point(113, 215)
        Me.Button_sir_izbaci.Name = "Button_sir_izbaci"
        Me.Button_sir_izbaci.Size = New System.Drawing.Size(85, 25)
        Me.Button_sir_izbaci.TabIndex = 12
        Me.Button_sir_izbaci.Text = "Izbaci"
        Me.Button_sir_izbaci.UseVisualStyleBackColor = True
        '
        'Radio_sir_inteval
        '
        Me.Radio_sir_inteval.AutoSize = True
        Me.Radio_sir_inteval.Location = New System.Drawing.Point(71, 51)
        Me.Radio_sir_inteval.Name = "Radio_sir_inteval"
        Me.Radio_sir_inteval.Size = New System.Drawing.Size(93, 17)
        Me.Radio_sir_inteval.TabIndex = 7
        Me.Radio_sir_inteval.Text = "Unos intervala"
        Me.Radio_sir_inteval.UseVisualStyleBackColor = True
        '
        'Radio_sir_pojed
        '
        Me.Radio_sir_pojed.AutoSize = True
        Me.Radio_sir_pojed.Checked = True
        Me.Radio_sir_pojed.Location = New System.Drawing.Point(71, 28)
        Me.Radio_sir_pojed.Name = "Radio_sir_pojed"
        Me.Radio_sir_pojed.Size = New System.Drawing.Size(106, 17)
        Me.Radio_sir_pojed.TabIndex = 6
        Me.Radio_sir_pojed.TabStop = True
        Me.Radio_sir_pojed.Text = "Pojedinacni unos"
        Me.Radio_sir_pojed.UseVisualStyleBackColor = True
        '
        'GroupBox_visina
        '
        Me.GroupBox_visina.Controls.Add(Me.Button_vis_izbaci)
        Me.GroupBox_visina.Controls.Add(Me.Radio_vis_inteval)
        Me.GroupBox_visina.Controls.Add(Me.Radio_vis_pojed)
        Me.GroupBox_visina.Controls.Add(Me.Label_vis_gornja)
        Me.GroupBox_visina.Controls.Add(Me.Label_vis_korak)
        Me.GroupBox_visina.Controls.Add(Me.Label_vis_donja)
        Me.GroupBox_visina.Controls.Add(Me.Button_vis_unesi)
        Me.GroupBox_visina.Controls.Add(Me.TextBox_vis_gornja)
        Me.GroupBox_visina.Controls.Add(Me.TextBox_vis_korak)
        Me.GroupBox_visina.Controls.Add(Me.TextBox_vis_donja)
        Me.GroupBox_visina.Controls.Add(Me.ListBox_vis)
        Me.GroupBox_visina.Location = New System.Drawing.Point(551, 11)
        Me.GroupBox_visina.Name = "GroupBox_visina"
        Me.GroupBox_visina.Size = New System.Drawing.Size(303, 251)
        Me.GroupBox_visina.TabIndex = 13
        Me.GroupBox_visina.TabStop = False
        Me.GroupBox_visina.Text = "Falcne visine"
        '
        'Button_vis_izbaci
        '
        Me.Button_vis_izbaci.Enabled = False
        Me.Button_vis_izbaci.Location = New System.Drawing.Point(114, 215)
        Me.Button_vis_izbaci.Name = "Button_vis_izbaci"
        Me.Button_vis_izbaci.Size = New System.Drawing.Size(85, 25)
        Me.Button_vis_izbaci.TabIndex = 20
        Me.Button_vis_izbaci.Text = "Izbaci"
        Me.Button_vis_izbaci.UseVisualStyleBackColor = True
        '
        'Radio_vis_inteval
        '
        Me.Radio_vis_inteval.AutoSize = True
        Me.Radio_vis_inteval.Location = New System.Drawing.Point(72, 51)
        Me.Radio_vis_inteval.Name = "Radio_vis_inteval"
        Me.Radio_vis_inteval.Size = New System.Drawing.Size(93, 17)
        Me.Radio_vis_inteval.TabIndex = 15
        Me.Radio_vis_inteval.Text = "Unos intervala"
        Me.Radio_vis_inteval.UseVisualStyleBackColor = True
        '
        'Radio_vis_pojed
        '
        Me.Radio_vis_pojed.AutoSize = True
        Me.Radio_vis_pojed.Checked = True
        Me.Radio_vis_pojed.Location = New System.Drawing.Point(72, 28)
        Me.Radio_vis_pojed.Name = "Radio_vis_pojed"
        Me.Radio_vis_pojed.Size = New System.Drawing.Size(106, 17)
        Me.Radio_vis_pojed.TabIndex = 14
        Me.Radio_vis_pojed.TabStop = True
        Me.Radio_vis_pojed.Text = "Pojedinacni unos"
        Me.Radio_vis_pojed.UseVisualStyleBackColor = True
        '
        'Label_vis_gornja
        '
        Me.Label_vis_gornja.Location = New System.Drawing.Point(9, 129)
        Me.Label_vis_gornja.Name = "Label_vis_gornja"
        Me.Label_vis_gornja.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label_vis_gornja.Size = New System.Drawing.Size(99, 20)
        Me.Label_vis_gornja.TabIndex = 9
        Me.Label_vis_gornja.Text = "Gornja granica"
        '
        'Label_vis_korak
        '
        Me.Label_vis_korak.Location = New System.Drawing.Point(9, 106)
        Me.Label_vis_korak.Name = "Label_vis_korak"
        Me.Label_vis_korak.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label_vis_korak.Size = New System.Drawing.Size(99, 20)
        Me.Label_vis_korak.TabIndex = 8
        Me.Label_vis_korak.Text = "Korak"
        '
        'Label_vis_donja
        '
        Me.Label_vis_donja.Location = New System.Drawing.Point(9, 80)
        Me.Label_vis_donja.Name = "Label_vis_donja"
        Me.Label_vis_donja.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label_vis_donja.Size = New System.Drawing.Size(99, 20)
        Me.Label_vis_donja.TabIndex = 7
        Me.Label_vis_donja.Text = "Donja granica"
        '
        'Button_vis_unesi
        '
        Me.Button_vis_unesi.Location = New System.Drawing.Point(114, 187)
        Me.Button_vis_unesi.Name = "Button_vis_unesi"
        Me.Button_vis_unesi.Size = New System.Drawing.Size(85, 25)
        Me.Button_vis_unesi.TabIndex = 19
        Me.Button_vis_unesi.Text = "Unesi"
        Me.Button_vis_unesi.UseVisualStyleBackColor = True
        '
        'TextBox_vis_gornja
        '
        Me.TextBox_vis_gornja.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.TextBox_vis_gornja.Enabled = False
        Me.TextBox_vis_gornja.ForeColor = System.Drawing.Color.Black
        Me.TextBox_vis_gornja.Location = New System.Drawing.Point(114, 129)
        Me.TextBox_vis_gornja.Mandatory = True
        Me.TextBox_vis_gornja.Name = "TextBox_vis_gornja"
        Me.TextBox_vis_gornja.Size = New System.Drawing.Size(85, 20)
        Me.TextBox_vis_gornja.TabIndex = 18
        '
        'TextBox_vis_korak
        '
        Me.TextBox_vis_korak.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.TextBox_vis_korak.Enabled = False
        Me.TextBox_vis_korak.ForeColor = System.Drawing.Color.Black
        Me.TextBox_vis_korak.Location = New System.Drawing.Point(114, 103)
        Me.TextBox_vis_korak.Mandatory = True
        Me.TextBox_vis_korak.Name = "TextBox_vis_korak"
        Me.TextBox_vis_korak.Size = New System.Drawing.Size(85, 20)
        Me.TextBox_vis_korak.TabIndex = 17
        '
        'TextBox_vis_donja
        '
        Me.TextBox_vis_donja.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.TextBox_vis_donja.ForeColor = System.Drawing.Color.Black
        Me.TextBox_vis_donja.Location = New System.Drawing.Point(114, 77)
        Me.TextBox_vis_donja.Mandatory = True
        Me.TextBox_vis_donja.Name = "TextBox_vis_donja"
        Me.TextBox_vis_donja.Size = New System.Drawing.Size(85, 20)
        Me.TextBox_vis_donja.TabIndex = 16
        '
        'ListBox_vis
        '
        Me.ListBox_vis.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ListBox_vis.FormattingEnabled = True
        Me.ListBox_vis.Location = New System.Drawing.Point(209, 15)
        Me.ListBox_vis.MandatoryState = OPP3CustomControls.ListBoxMandatoryState.lbms_items_required
        Me.ListBox_vis.Name = "ListBox_vis"
        Me.ListBox_vis.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox_vis.Size = New System.Drawing.Size(83, 225)
        Me.ListBox_vis.TabIndex = 21
        '
        'GroupBox_osnovni_podaci
        '
        Me.GroupBox_osnovni_podaci.Controls.Add(Me.imgcmb_otvaranja)
        Me.GroupBox_osnovni_podaci.Controls.Add(Me.Label5)
        Me.GroupBox_osnovni_podaci.Controls.Add(Me.ComboBox_tip_ok)
        Me.GroupBox_osnovni_podaci.Controls.Add(Me.Label_tip_ok)
        Me.GroupBox_osnovni_podaci.Controls.Add(Me.Label_grp_ok)
        Me.GroupBox_osnovni_podaci.Controls.Add(Me.ComboBox_grp_ok)
        Me.GroupBox_osnovni_podaci.Controls.Add(Me.Label_opis)
        Me.GroupBox_osnovni_podaci.Controls.Add(Me.TextBox_opis)
        Me.GroupBox_osnovni_podaci.Controls.Add(Me.Label_naziv)
        Me.GroupBox_osnovni_podaci.Controls.Add(Me.TextBox_naziv)
        Me.GroupBox_osnovni_podaci.Location = New System.Drawing.Point(13, 11)
        Me.GroupBox_osnovni_podaci.Name = "GroupBox_osnovni_podaci"
        Me.GroupBox_osnovni_podaci.Size = New System.Drawing.Size(223, 251)
        Me.GroupBox_osnovni_podaci.TabIndex = 1
        Me.GroupBox_osnovni_podaci.TabStop = False
        Me.GroupBox_osnovni_podaci.Text = "Osnovni podaci"
        '
        'imgcmb_otvaranja
        '
        Me.imgcmb_otvaranja.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.imgcmb_otvaranja.ImageList = Me.ImageList
        Me.imgcmb_otvaranja.ItemHeight = 32
        Me.imgcmb_otvaranja.Location = New System.Drawing.Point(13, 162)
        Me.imgcmb_otvaranja.Name = "imgcmb_otvaranja"
        Me.imgcmb_otvaranja.Size = New System.Drawing.Size(194, 38)
        Me.imgcmb_otvaranja.TabIndex = 32
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "")
        Me.ImageList.Images.SetKeyName(1, "")
        Me.ImageList.Images.SetKeyName(2, "")
        Me.ImageList.Images.SetKeyName(3, "")
        Me.ImageList.Images.SetKeyName(4, "")
        Me.ImageList.Images.SetKeyName(5, "")
        Me.ImageList.Images.SetKeyName(6, "")
        Me.ImageList.Images.SetKeyName(7, "")
        Me.ImageList.Images.SetKeyName(8, "")
        Me.ImageList.Images.SetKeyName(9, "")
        Me.ImageList.Images.SetKeyName(10, "")
        Me.ImageList.Images.SetKeyName(11, "")
        Me.ImageList.Images.SetKeyName(12, "")
        Me.ImageList.Images.SetKeyName(13, "")
        Me.ImageList.Images.SetKeyName(14, "")
        Me.ImageList.Images.SetKeyName(15, "")
        Me.ImageList.Images.SetKeyName(16, "")
        Me.ImageList.Images.SetKeyName(17, "")
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(13, 145)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(196, 16)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "Nacini otvaranja"
        '
        'ComboBox_tip_ok
        '
        Me.ComboBox_tip_ok.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_tip_ok.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_tip_ok.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_tip_ok.FormattingEnabled = True
        Me.ComboBox_tip_ok.Location = New System.Drawing.Point(13, 219)
        Me.ComboBox_tip_ok.Name = "ComboBox_tip_ok"
        Me.ComboBox_tip_ok.Size = New System.Drawing.Size(194, 21)
        Me.ComboBox_tip_ok.Sorted = True
        Me.ComboBox_tip_ok.TabIndex = 5
        '
        'Label_tip_ok
        '
        Me.Label_tip_ok.AutoSize = True
        Me.Label_tip_ok.Location = New System.Drawing.Point(10, 202)
        Me.Label_tip_ok.Name = "Label_tip_ok"
        Me.Label_tip_ok.Size = New System.Drawing.Size(55, 13)
        Me.Label_tip_ok.TabIndex = 15
        Me.Label_tip_ok.Text = "Tip okova"
        '
        'Label_grp_ok
        '
        Me.Label_grp_ok.AutoSize = True
        Me.Label_grp_ok.Location = New System.Drawing.Point(11, 104)
        Me.Label_grp_ok.Name = "Label_grp_ok"
        Me.Label_grp_ok.Size = New System.Drawing.Size(66, 13)
        Me.Label_grp_ok.TabIndex = 13
        Me.Label_grp_ok.Text = "Serija okova"
        '
        'ComboBox_grp_ok
        '
        Me.ComboBox_grp_ok.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_grp_ok.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_grp_ok.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_grp_ok.FormattingEnabled = True
        Me.ComboBox_grp_ok.Location = New System.Drawing.Point(13, 121)
        Me.ComboBox_grp_ok.Name = "ComboBox_grp_ok"
        Me.ComboBox_grp_ok.Size = New System.Drawing.Size(194, 21)
        Me.ComboBox_grp_ok.Sorted = True
        Me.ComboBox_grp_ok.TabIndex = 4
        '
        'Label_opis
        '
        Me.Label_opis.AutoSize = True
        Me.Label_opis.Location = New System.Drawing.Point(10, 59)
        Me.Label_opis.Name = "Label_opis"
        Me.Label_opis.Size = New System.Drawing.Size(28, 13)
        Me.Label_opis.TabIndex = 11
        Me.Label_opis.Text = "Opis"
        '
        'TextBox_opis
        '
        Me.TextBox_opis.BackColor = System.Drawing.Color.White
        Me.TextBox_opis.ForeColor = System.Drawing.Color.Black
        Me.TextBox_opis.Location = New System.Drawing.Point(13, 76)
        Me.TextBox_opis.Name = "TextBox_opis"
        Me.TextBox_opis.Size = New System.Drawing.Size(194, 20)
        Me.TextBox_opis.TabIndex = 3
        '
        'Label_naziv
        '
        Me.Label_naziv.AutoSize = True
        Me.Label_naziv.Location = New System.Drawing.Point(10, 19)
        Me.Label_naziv.Name = "Label_naziv"
        Me.Label_naziv.Size = New System.Drawing.Size(34, 13)
        Me.Label_naziv.TabIndex = 9
        Me.Label_naziv.Text = "Naziv"
        '
        'TextBox_naziv
        '
        Me.TextBox_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.TextBox_naziv.ForeColor = System.Drawing.Color.Black
        Me.TextBox_naziv.Location = New System.Drawing.Point(13, 36)
        Me.TextBox_naziv.Mandatory = True
        Me.TextBox_naziv.Name = "TextBox_naziv"
        Me.TextBox_naziv.Size = New System.Drawing.Size(194, 20)
        Me.TextBox_naziv.TabIndex = 2
        '
        'Button_kreiraj_raster
        '
        Me.Button_kreiraj_raster.Location = New System.Drawing.Point(864, 209)
        Me.Button_kreiraj_raster.Name = "Button_kreiraj_raster"
        Me.Button_kreiraj_raster.Size = New System.Drawing.Size(186, 53)
        Me.Button_kreiraj_raster.TabIndex = 23
        Me.Button_kreiraj_raster.Text = "Kreiraj raster"
        Me.Button_kreiraj_raster.UseVisualStyleBackColor = True
        '
        'CheckBox_generisi_cene
        '
        Me.CheckBox_generisi_cene.AutoSize = True
        Me.CheckBox_generisi_cene.Location = New System.Drawing.Point(12, 23)
        Me.CheckBox_generisi_cene.Name = "CheckBox_generisi_cene"
        Me.CheckBox_generisi_cene.Size = New System.Drawing.Size(91, 17)
        Me.CheckBox_generisi_cene.TabIndex = 24
        Me.CheckBox_generisi_cene.Text = "Generisi cene"
        Me.CheckBox_generisi_cene.UseVisualStyleBackColor = True
        '
        'ProgressBar_raster
        '
        Me.ProgressBar_raster.Location = New System.Drawing.Point(13, 269)
        Me.ProgressBar_raster.Name = "ProgressBar_raster"
        Me.ProgressBar_raster.Size = New System.Drawing.Size(842, 15)
        Me.ProgressBar_raster.Step = 5
        Me.ProgressBar_raster.TabIndex = 28
        '
        'RadioButton_cene
        '
        Me.RadioButton_cene.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton_cene.Checked = True
        Me.RadioButton_cene.Location = New System.Drawing.Point(54, 22)
        Me.RadioButton_cene.Name = "RadioButton_cene"
        Me.RadioButton_cene.Size = New System.Drawing.Size(126, 24)
        Me.RadioButton_cene.TabIndex = 32
        Me.RadioButton_cene.TabStop = True
        Me.RadioButton_cene.Text = "Cene"
        '
        'RadioButton_sifre
        '
        Me.RadioButton_sifre.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton_sifre.Location = New System.Drawing.Point(54, 46)
        Me.RadioButton_sifre.Name = "RadioButton_sifre"
        Me.RadioButton_sifre.Size = New System.Drawing.Size(126, 24)
        Me.RadioButton_sifre.TabIndex = 33
        Me.RadioButton_sifre.Text = "Sifre"
        '
        'Panel_textBoxContainer
        '
        Me.Panel_textBoxContainer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel_textBoxContainer.AutoScroll = True
        Me.Panel_textBoxContainer.BackColor = System.Drawing.SystemColors.Control
        Me.Panel_textBoxContainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_textBoxContainer.Controls.Add(Me.grid_sifre)
        Me.Panel_textBoxContainer.Controls.Add(Me.grid_cene)
        Me.Panel_textBoxContainer.Location = New System.Drawing.Point(13, 289)
        Me.Panel_textBoxContainer.Name = "Panel_textBoxContainer"
        Me.Panel_textBoxContainer.Size = New System.Drawing.Size(841, 364)
        Me.Panel_textBoxContainer.TabIndex = 34
        '
        'grid_sifre
        '
        Me.grid_sifre.AutoSizeMinHeight = 20
        Me.grid_sifre.AutoSizeMinWidth = 20
        Me.grid_sifre.AutoStretchColumnsToFitWidth = False
        Me.grid_sifre.AutoStretchRowsToFitHeight = False
        Me.grid_sifre.BackColor = System.Drawing.Color.White
        Me.grid_sifre.ContextMenuStyle = CType(31, SourceGrid2.ContextMenuStyle)
        Me.grid_sifre.CustomSort = False
        Me.grid_sifre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grid_sifre.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grid_sifre.GridToolTipActive = True
        Me.grid_sifre.Location = New System.Drawing.Point(0, 0)
        Me.grid_sifre.Name = "grid_sifre"
        Me.grid_sifre.Size = New System.Drawing.Size(839, 362)
        Me.grid_sifre.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grid_sifre.TabIndex = 0
        Me.grid_sifre.Visible = False
        '
        'grid_cene
        '
        Me.grid_cene.AutoSizeMinHeight = 20
        Me.grid_cene.AutoSizeMinWidth = 20
        Me.grid_cene.AutoStretchColumnsToFitWidth = False
        Me.grid_cene.AutoStretchRowsToFitHeight = False
        Me.grid_cene.BackColor = System.Drawing.Color.White
        Me.grid_cene.ContextMenuStyle = CType(31, SourceGrid2.ContextMenuStyle)
        Me.grid_cene.CustomSort = False
        Me.grid_cene.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grid_cene.FocusStyle = SourceGrid2.FocusStyle.None
        Me.grid_cene.GridToolTipActive = True
        Me.grid_cene.Location = New System.Drawing.Point(0, 0)
        Me.grid_cene.Name = "grid_cene"
        Me.grid_cene.Size = New System.Drawing.Size(839, 362)
        Me.grid_cene.SpecialKeys = CType(511, SourceGrid2.GridSpecialKeys)
        Me.grid_cene.TabIndex = 0
        '
        'XButton_generisi_raster
        '
        Me.XButton_generisi_raster.Location = New System.Drawing.Point(864, 16)
        Me.XButton_generisi_raster.Name = "XButton_generisi_raster"
        Me.XButton_generisi_raster.Size = New System.Drawing.Size(186, 40)
        Me.XButton_generisi_raster.TabIndex = 35
        Me.XButton_generisi_raster.Text = "Generisi raster na osnovu vrsta okova"
        Me.XButton_generisi_raster.UseVisualStyleBackColor = True
        '
        'NumericUpDown_zaokruzivanje
        '
        Me.NumericUpDown_zaokruzivanje.Enabled = False
        Me.NumericUpDown_zaokruzivanje.Location = New System.Drawing.Point(104, 61)
        Me.NumericUpDown_zaokruzivanje.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown_zaokruzivanje.Name = "NumericUpDown_zaokruzivanje"
        Me.NumericUpDown_zaokruzivanje.Size = New System.Drawing.Size(71, 20)
        Me.NumericUpDown_zaokruzivanje.TabIndex = 36
        '
        'GroupBox_generisanje_cena
        '
        Me.GroupBox_generisanje_cena.Controls.Add(Me.Label_grp_prof)
        Me.GroupBox_generisanje_cena.Controls.Add(Me.XComboBox_grp_prof)
        Me.GroupBox_generisanje_cena.Controls.Add(Me.Label_zaokruzivanje)
        Me.GroupBox_generisanje_cena.Controls.Add(Me.NumericUpDown_zaokruzivanje)
        Me.GroupBox_generisanje_cena.Controls.Add(Me.CheckBox_generisi_cene)
        Me.GroupBox_generisanje_cena.Location = New System.Drawing.Point(864, 58)
        Me.GroupBox_generisanje_cena.Name = "GroupBox_generisanje_cena"
        Me.GroupBox_generisanje_cena.Size = New System.Drawing.Size(186, 145)
        Me.GroupBox_generisanje_cena.TabIndex = 37
        Me.GroupBox_generisanje_cena.TabStop = False
        '
        'Label_grp_prof
        '
        Me.Label_grp_prof.AutoSize = True
        Me.Label_grp_prof.Enabled = False
        Me.Label_grp_prof.Location = New System.Drawing.Point(9, 94)
        Me.Label_grp_prof.Name = "Label_grp_prof"
        Me.Label_grp_prof.Size = New System.Drawing.Size(67, 13)
        Me.Label_grp_prof.TabIndex = 38
        Me.Label_grp_prof.Text = "Grupa profila"
        '
        'XComboBox_grp_prof
        '
        Me.XComboBox_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.XComboBox_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.XComboBox_grp_prof.Enabled = False
        Me.XComboBox_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.XComboBox_grp_prof.FormattingEnabled = True
        Me.XComboBox_grp_prof.Location = New System.Drawing.Point(12, 111)
        Me.XComboBox_grp_prof.Name = "XComboBox_grp_prof"
        Me.XComboBox_grp_prof.Size = New System.Drawing.Size(163, 21)
        Me.XComboBox_grp_prof.Sorted = True
        Me.XComboBox_grp_prof.TabIndex = 33
        '
        'Label_zaokruzivanje
        '
        Me.Label_zaokruzivanje.AutoSize = True
        Me.Label_zaokruzivanje.Enabled = False
        Me.Label_zaokruzivanje.Location = New System.Drawing.Point(9, 61)
        Me.Label_zaokruzivanje.Name = "Label_zaokruzivanje"
        Me.Label_zaokruzivanje.Size = New System.Drawing.Size(74, 13)
        Me.Label_zaokruzivanje.TabIndex = 37
        Me.Label_zaokruzivanje.Text = "Zaokruzivanje"
        '
        'GroupBox_prikaz
        '
        Me.GroupBox_prikaz.Controls.Add(Me.RadioButton_cene)
        Me.GroupBox_prikaz.Controls.Add(Me.RadioButton_sifre)
        Me.GroupBox_prikaz.Location = New System.Drawing.Point(864, 284)
        Me.GroupBox_prikaz.Name = "GroupBox_prikaz"
        Me.GroupBox_prikaz.Size = New System.Drawing.Size(186, 87)
        Me.GroupBox_prikaz.TabIndex = 38
        Me.GroupBox_prikaz.TabStop = False
        '
        'RasterOkova
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(1060, 665)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox_prikaz)
        Me.Controls.Add(Me.GroupBox_generisanje_cena)
        Me.Controls.Add(Me.XButton_generisi_raster)
        Me.Controls.Add(Me.Panel_textBoxContainer)
        Me.Controls.Add(Me.ProgressBar_raster)
        Me.Controls.Add(Me.Button_kreiraj_raster)
        Me.Controls.Add(Me.GroupBox_osnovni_podaci)
        Me.Controls.Add(Me.GroupBox_visina)
        Me.Controls.Add(Me.GroupBox_sirina)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RasterOkova"
        Me.ShowInTaskbar = False
        Me.Text = "Raster okova"
        Me.GroupBox_sirina.ResumeLayout(False)
        Me.GroupBox_sirina.PerformLayout()
        Me.GroupBox_visina.ResumeLayout(False)
        Me.GroupBox_visina.PerformLayout()
        Me.GroupBox_osnovni_podaci.ResumeLayout(False)
        Me.GroupBox_osnovni_podaci.PerformLayout()
        Me.Panel_textBoxContainer.ResumeLayout(False)
        CType(Me.NumericUpDown_zaokruzivanje, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_generisanje_cena.ResumeLayout(False)
        Me.GroupBox_generisanje_cena.PerformLayout()
        Me.GroupBox_prikaz.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonOK As OPP3CustomControls.xButton
    Friend WithEvents ButtonCancel As OPP3CustomControls.xButton
    Friend WithEvents ListBox_sir As OPP3CustomControls.xListBox
    Friend WithEvents TextBox_sir_donja As OPP3CustomControls.xTextBox
    Friend WithEvents TextBox_sir_korak As OPP3CustomControls.xTextBox
    Friend WithEvents TextBox_sir_gornja As OPP3CustomControls.xTextBox
    Friend WithEvents Button_sir_unesi As OPP3CustomControls.xButton
    Friend WithEvents Label_sir_donja As System.Windows.Forms.Label
    Friend WithEvents Label_sir_korak As System.Windows.Forms.Label
    Friend WithEvents Label_sir_gornja As System.Windows.Forms.Label
    Friend WithEvents GroupBox_sirina As System.Windows.Forms.GroupBox
    Friend WithEvents Button_sir_izbaci As OPP3CustomControls.xButton
    Friend WithEvents Radio_sir_inteval As OPP3CustomControls.xRadioButton
    Friend WithEvents Radio_sir_pojed As OPP3CustomControls.xRadioButton
    Friend WithEvents GroupBox_visina As System.Windows.Forms.GroupBox
    Friend WithEvents Button_vis_izbaci As OPP3CustomControls.xButton
    Friend WithEvents Radio_vis_inteval As OPP3CustomControls.xRadioButton
    Friend WithEvents Radio_vis_pojed As OPP3CustomControls.xRadioButton
    Friend WithEvents Label_vis_gornja As System.Windows.Forms.Label
    Friend WithEvents Label_vis_korak As System.Windows.Forms.Label
    Friend WithEvents Label_vis_donja As System.Windows.Forms.Label
    Friend WithEvents Button_vis_unesi As OPP3CustomControls.xButton
    Friend WithEvents TextBox_vis_gornja As OPP3CustomControls.xTextBox
    Friend WithEvents TextBox_vis_korak As OPP3CustomControls.xTextBox
    Friend WithEvents TextBox_vis_donja As OPP3CustomControls.xTextBox
    Friend WithEvents ListBox_vis As OPP3CustomControls.xListBox
    Friend WithEvents GroupBox_osnovni_podaci As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_grp_ok As OPP3CustomControls.xComboBox
    Friend WithEvents Label_opis As System.Windows.Forms.Label
    Friend WithEvents TextBox_opis As OPP3CustomControls.xTextBox
    Friend WithEvents Label_naziv As System.Windows.Forms.Label
    Friend WithEvents TextBox_naziv As OPP3CustomControls.xTextBox
    Friend WithEvents ComboBox_tip_ok As OPP3CustomControls.xComboBox
    Friend WithEvents Label_tip_ok As System.Windows.Forms.Label
    Friend WithEvents Label_grp_ok As System.Windows.Forms.Label
    Friend WithEvents Button_kreiraj_raster As OPP3CustomControls.xButton
    Friend WithEvents CheckBox_generisi_cene As OPP3CustomControls.xCheckBox
    Friend WithEvents ProgressBar_raster As System.Windows.Forms.ProgressBar
    Friend WithEvents RadioButton_cene As OPP3CustomControls.xRadioButton
    Friend WithEvents RadioButton_sifre As OPP3CustomControls.xRadioButton
    Friend WithEvents Panel_textBoxContainer As System.Windows.Forms.Panel
    Friend WithEvents grid_sifre As SourceGrid2.Grid
    Friend WithEvents grid_cene As SourceGrid2.Grid
    Friend WithEvents XButton_generisi_raster As OPP3CustomControls.xButton
    Friend WithEvents NumericUpDown_zaokruzivanje As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox_generisanje_cena As System.Windows.Forms.GroupBox
    Friend WithEvents Label_zaokruzivanje As System.Windows.Forms.Label
    Friend WithEvents GroupBox_prikaz As System.Windows.Forms.GroupBox
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents imgcmb_otvaranja As SyteVel.ComboIcon
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label_grp_prof As System.Windows.Forms.Label
    Friend WithEvents XComboBox_grp_prof As OPP3CustomControls.xComboBox

End Class
