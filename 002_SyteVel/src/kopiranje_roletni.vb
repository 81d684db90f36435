Imports OPP3CustomControls
Partial Friend Class kopiranje_roletni
	Inherits SyteVel.LocalizedForm


    ''' <summary>
    ''' Field initializers run right after MyBase.New and before InitializeComponent, so each form
    ''' instance gets its own ADODB recordset and command.
    ''' </summary>
    Dim KopiranjeSet As New ADODB.RecordSet
    Dim komandaCom As New ADODB.Command

    Dim strSQL As String

    ''' <summary>
    ''' Filled from the id_grp_prof argument of the four-argument constructor; it keeps 0 when the
    ''' form is built with the loadForm constructor.
    ''' </summary>
    Dim id_orig_grp_prof As Integer
    Dim id_sis_roletne As Integer
    Dim naziv_grp_prof As String
    Dim naziv_sis_roletne As String
    Dim loadForm As Boolean = True


    ''' <summary>
    ''' With this constructor the ids of the original series and shutter system stay 0 and both
    ''' names stay Nothing.
    ''' </summary>
    Sub New(ByVal loadForm As Boolean)
        ' The base form is built before InitializeComponent creates and lays out the controls.
        MyBase.New()
        InitializeComponent()
        ' Me is required because the parameter has the same name and hides the field.
        Me.loadForm = loadForm
    End Sub

	
    ''' <summary>
    ''' This constructor never sets loadForm, so it keeps its default of True.
    ''' </summary>
    Sub New(ByVal id_grp_prof As Integer, ByVal naziv_grp_prof As String, ByVal id_sis_roletne As Integer, ByVal naziv_sis_roletne As String)
        MyBase.New()
        InitializeComponent()

        Me.id_orig_grp_prof = id_grp_prof
		Me.id_sis_roletne = id_sis_roletne
        Me.naziv_grp_prof = naziv_grp_prof
		Me.naziv_sis_roletne = naziv_sis_roletne

    End Sub

#Region "Windows Form Designer generated code "
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		' components is disposed only on an explicit Dispose, not when called from the finalizer.
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub

	''' <summary>
	''' ToolTip1 is created with this container, so an explicit Dispose releases it along with the
	''' container.
	''' </summary>
	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Frame2 = New System.Windows.Forms.GroupBox()
		Me.cmb_nova_grp_prof = New OPP3CustomControls.xComboBox()
		Me.txt_naziv_nove = New OPP3CustomControls.xTextBox()
		Me.label6 = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.btn_odustani = New OPP3CustomControls.xButton()
		Me.btn_kopiranje = New OPP3CustomControls.xButton()
		Me.Frame1 = New System.Windows.Forms.GroupBox()
		Me.txt_grp_prof = New OPP3CustomControls.xTextBox()
		Me.txt_naziv = New OPP3CustomControls.xTextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.cmb_nova_grp_prof)
		Me.Frame2.Controls.Add(Me.txt_naziv_nove)
		Me.Frame2.Controls.Add(Me.label6)
		Me.Frame2.Controls.Add(Me.Label5)
		Me.Frame2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(224, 8)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(209, 121)
		Me.Frame2.TabIndex = 9
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Podaci o kopiranoj konstrukciji"
		Me.cmb_nova_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_nova_grp_prof.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_nova_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_nova_grp_prof.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_nova_grp_prof.ForeColor = System.Drawing.Color.Black
		Me.cmb_nova_grp_prof.Location = New System.Drawing.Point(16, 80)
		Me.cmb_nova_grp_prof.Name = "cmb_nova_grp_prof"
		Me.cmb_nova_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_nova_grp_prof.Size = New System.Drawing.Size(161, 22)
		Me.cmb_nova_grp_prof.Sorted = True
		Me.cmb_nova_grp_prof.TabIndex = 12
		Me.txt_naziv_nove.AcceptsReturn = True
		Me.txt_naziv_nove.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.txt_naziv_nove.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_naziv_nove.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_naziv_nove.ForeColor = System.Drawing.Color.Black
		Me.txt_naziv_nove.Location = New System.Drawing.Point(16, 40)
		Me.txt_naziv_nove.Mandatory = True
		Me.txt_naziv_nove.MaxLength = 0
		Me.txt_naziv_nove.Name = "txt_naziv_nove"
		Me.txt_naziv_nove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_naziv_nove.Size = New System.Drawing.Size(177, 19)
		Me.txt_naziv_nove.TabIndex = 10
		Me.txt_naziv_nove.TabStop = False
		Me.label6.BackColor = System.Drawing.SystemColors.Control
		Me.label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.label6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.label6.Location = New System.Drawing.Point(16, 64)
		Me.label6.Name = "label6"
		Me.label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.label6.Size = New System.Drawing.Size(176, 25)
		Me.label6.TabIndex = 13
		Me.label6.Text = "Serija profila "
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(16, 24)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(176, 17)
		Me.Label5.TabIndex = 11
		Me.Label5.Text = "Naziv konstrukcije"
		Me.btn_odustani.BackColor = System.Drawing.SystemColors.Control
		Me.btn_odustani.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_odustani.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btn_odustani.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_odustani.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_odustani.Location = New System.Drawing.Point(448, 63)
		Me.btn_odustani.Name = "btn_odustani"
		Me.btn_odustani.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_odustani.Size = New System.Drawing.Size(105, 33)
		Me.btn_odustani.TabIndex = 1
		Me.btn_odustani.Text = "Odustani"
		Me.btn_odustani.UseVisualStyleBackColor = False
		Me.btn_kopiranje.BackColor = System.Drawing.SystemColors.Control
		Me.btn_kopiranje.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_kopiranje.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_kopiranje.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_kopiranje.Location = New System.Drawing.Point(448, 16)
		Me.btn_kopiranje.Name = "btn_kopiranje"
		Me.btn_kopiranje.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_kopiranje.Size = New System.Drawing.Size(105, 41)
		Me.btn_kopiranje.TabIndex = 2
		Me.btn_kopiranje.Text = "Kopiraj"
		Me.btn_kopiranje.UseVisualStyleBackColor = False
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.txt_grp_prof)
		Me.Frame1.Controls.Add(Me.txt_naziv)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 8)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(209, 121)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Podaci o konstrukciji"
		Me.txt_grp_prof.AcceptsReturn = True
		Me.txt_grp_prof.BackColor = System.Drawing.SystemColors.Window
		Me.txt_grp_prof.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_grp_prof.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_grp_prof.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_grp_prof.Location = New System.Drawing.Point(16, 80)
		Me.txt_grp_prof.MaxLength = 0
		Me.txt_grp_prof.Name = "txt_grp_prof"
		Me.txt_grp_prof.ReadOnly = True
		Me.txt_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_grp_prof.Size = New System.Drawing.Size(161, 19)
		Me.txt_grp_prof.TabIndex = 6
		Me.txt_grp_prof.TabStop = False
		Me.txt_naziv.AcceptsReturn = True
		Me.txt_naziv.BackColor = System.Drawing.SystemColors.Window
		Me.txt_naziv.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_naziv.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_naziv.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_naziv.Location = New System.Drawing.Point(16, 40)
		Me.txt_naziv.MaxLength = 0
		Me.txt_naziv.Name = "txt_naziv"
		Me.txt_naziv.ReadOnly = True
		Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_naziv.Size = New System.Drawing.Size(177, 19)
		Me.txt_naziv.TabIndex = 4
		Me.txt_naziv.TabStop = False
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(16, 64)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(176, 17)
		Me.Label2.TabIndex = 5
		Me.Label2.Text = "Serija profila"
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(16, 24)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(176, 17)
		Me.Label1.TabIndex = 3
		Me.Label1.Text = "Naziv konstrukcije"
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(88, 136)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(345, 41)
		Me.Label4.TabIndex = 8
		Me.Label4.Text = "Da bi kopiranje bilo uspesno, svi potrebni profili roletni, dodatni profili i izvo" & _
			"djenja bice definisani u novoj seriji profila. "
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.Label3.Location = New System.Drawing.Point(8, 136)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(81, 17)
		Me.Label3.TabIndex = 7
		Me.Label3.Text = "NAPOMENA"
		Me.AcceptButton = Me.btn_kopiranje
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.btn_odustani
		Me.ClientSize = New System.Drawing.Size(564, 183)
		Me.ControlBox = False
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.btn_odustani)
		Me.Controls.Add(Me.btn_kopiranje)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label3)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "kopiranje_roletni"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Kopiranje konstrukcije roletni"
		Me.Frame2.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' DropDownList style with Sorted set means the user can only pick a listed series, and the
	''' entries appear alphabetically.
	''' </summary>
	Public WithEvents cmb_nova_grp_prof As OPP3CustomControls.xComboBox
	Public WithEvents txt_naziv_nove As OPP3CustomControls.xTextBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	''' <summary>
	''' Its DialogResult of Cancel, together with being the form's CancelButton, lets Esc close the
	''' dialog as cancelled.
	''' </summary>
	Public WithEvents btn_odustani As OPP3CustomControls.xButton
	''' <summary>
	''' Set as the form's AcceptButton, so pressing Enter clicks it.
	''' </summary>
	Public WithEvents btn_kopiranje As OPP3CustomControls.xButton
	''' <summary>
	''' Read-only and skipped by Tab, so it only displays the original series.
	''' </summary>
	Public WithEvents txt_grp_prof As OPP3CustomControls.xTextBox
	Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents label6 As System.Windows.Forms.Label
	' NOTE: The following procedure is required by the Windows Form Designer
	' It can be modified using the Windows Form Designer.
	' Do not modify it using the code editor.
#End Region
End Class
