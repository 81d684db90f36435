Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class OpenPROmain2
    Inherits LocalizedForm

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OpenPROmain2))
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ImageList_tree = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.XFindBox1 = New OPP3CustomControls.xFindBox()
        Me.DataGridView_elementi = New System.Windows.Forms.DataGridView()
        Me.btn_sadrzaj = New OPP3CustomControls.xButton()
        Me.btn_kopiranje = New OPP3CustomControls.xButton()
        Me.btn_obrisi = New OPP3CustomControls.xButton()
        Me.btn_promeni = New OPP3CustomControls.xButton()
        Me.btn_boja = New OPP3CustomControls.xButton()
        Me.btn_novi = New OPP3CustomControls.xButton()
        Me.cmb_grp_prof = New OPP3CustomControls.xComboBox()
        Me.lbl_grp_prof = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridView_elementi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TreeView1.FullRowSelect = True
        Me.TreeView1.HideSelection = False
        Me.TreeView1.ImageIndex = 2
        Me.TreeView1.ImageList = Me.ImageList_tree
        Me.TreeView1.Location = New System.Drawing.Point(16, 32)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedImageIndex = 3
        Me.TreeView1.Size = New System.Drawing.Size(216, 403)
        Me.TreeView1.TabIndex = 1
        '
        'ImageList_tree
        '
        Me.ImageList_tree.ImageStream = CType(resources.GetObject("ImageList_tree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_tree.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_tree.Images.SetKeyName(0, "folder_closed.png")
        Me.ImageList_tree.Images.SetKeyName(1, "folder_copen.png")
        Me.ImageList_tree.Images.SetKeyName(2, "document_closed.png")
        Me.ImageList_tree.Images.SetKeyName(3, "document_open.png")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.TreeView1)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox2.Location = New System.Drawing.Point(0, 57)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(248, 454)
        Me.GroupBox2.TabIndex = 40
        Me.GroupBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(216, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Elementi konstrukcije"
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.Color.Transparent
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Picture1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture1.Image = CType(resources.GetObject("Picture1.Image"), System.Drawing.Image)
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(728, 57)
        Me.Picture1.TabIndex = 36
        Me.Picture1.TabStop = False
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(248, 57)
        Me.Splitter1.MinExtra = 360
        Me.Splitter1.MinSize = 248
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(8, 454)
        Me.Splitter1.TabIndex = 41
        Me.Splitter1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.XFindBox1)
        Me.GroupBox1.Controls.Add(Me.DataGridView_elementi)
        Me.GroupBox1.Controls.Add(Me.btn_sadrzaj)
        Me.GroupBox1.Controls.Add(Me.btn_kopiranje)
        Me.GroupBox1.Controls.Add(Me.btn_obrisi)
        Me.GroupBox1.Controls.Add(Me.btn_promeni)
        Me.GroupBox1.Controls.Add(Me.btn_boja)
        Me.GroupBox1.Controls.Add(Me.btn_novi)
        Me.GroupBox1.Controls.Add(Me.cmb_grp_prof)
        Me.GroupBox1.Controls.Add(Me.lbl_grp_prof)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(256, 57)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(472, 454)
        Me.GroupBox1.TabIndex = 42
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(216, 17)
        Me.Label2.TabIndex = 58
        '
        'XFindBox1
        '
        Me.XFindBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XFindBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.XFindBox1.CaseSensitiveSearch = False
        Me.XFindBox1.Location = New System.Drawing.Point(16, 67)
        Me.XFindBox1.MaximumSize = New System.Drawing.Size(1000, 27)
        Me.XFindBox1.MinimumSize = New System.Drawing.Size(200, 27)
        Me.XFindBox1.Name = "XFindBox1"
        Me.XFindBox1.Size = New System.Drawing.Size(280, 27)
        Me.XFindBox1.TabIndex = 61
        '
        'DataGridView_elementi
        '
        Me.DataGridView_elementi.AllowUserToAddRows = False
        Me.DataGridView_elementi.AllowUserToDeleteRows = False
        Me.DataGridView_elementi.AllowUserToResizeRows = False
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DataGridView_elementi.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridView_elementi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridView_elementi.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView_elementi.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView_elementi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_elementi.GridColor = System.Drawing.Color.LightGray
        Me.DataGridView_elementi.Location = New System.Drawing.Point(16, 98)
        Me.DataGridView_elementi.MultiSelect = False
        Me.DataGridView_elementi.Name = "DataGridView_elementi"
        Me.DataGridView_elementi.RowHeadersVisible = False
        Me.DataGridView_elementi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView_elementi.Size = New System.Drawing.Size(280, 337)
        Me.DataGridView_elementi.TabIndex = 60
        Me.DataGridView_elementi.VirtualMode = True
        '
        'btn_sadrzaj
        '
        Me.btn_sadrzaj.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_sadrzaj.Location = New System.Drawing.Point(312, 296)
        Me.btn_sadrzaj.Name = "btn_sadrzaj"
        Me.btn_sadrzaj.Size = New System.Drawing.Size(144, 32)
        Me.btn_sadrzaj.TabIndex = 59
        Me.btn_sadrzaj.Text = "Sadrzaj"
        '
        'btn_kopiranje
        '
        Me.btn_kopiranje.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_kopiranje.BackColor = System.Drawing.SystemColors.Control
        Me.btn_kopiranje.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_kopiranje.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_kopiranje.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_kopiranje.Location = New System.Drawing.Point(312, 256)
        Me.btn_kopiranje.Name = "btn_kopiranje"
        Me.btn_kopiranje.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_kopiranje.Size = New System.Drawing.Size(144, 32)
        Me.btn_kopiranje.TabIndex = 9
        Me.btn_kopiranje.Text = "Kopiranje serije"
        Me.btn_kopiranje.UseVisualStyleBackColor = False
        '
        'btn_obrisi
        '
        Me.btn_obrisi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_obrisi.BackColor = System.Drawing.SystemColors.Control
        Me.btn_obrisi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_obrisi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_obrisi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_obrisi.Location = New System.Drawing.Point(312, 176)
        Me.btn_obrisi.Name = "btn_obrisi"
        Me.btn_obrisi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_obrisi.Size = New System.Drawing.Size(144, 32)
        Me.btn_obrisi.TabIndex = 7
        Me.btn_obrisi.Text = "Obrisi"
        Me.btn_obrisi.UseVisualStyleBackColor = False
        '
        'btn_promeni
        '
        Me.btn_promeni.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_promeni.BackColor = System.Drawing.SystemColors.Control
        Me.btn_promeni.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_promeni.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_promeni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_promeni.Location = New System.Drawing.Point(312, 136)
        Me.btn_promeni.Name = "btn_promeni"
        Me.btn_promeni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_promeni.Size = New System.Drawing.Size(144, 32)
        Me.btn_promeni.TabIndex = 6
        Me.btn_promeni.Text = "Promeni podatke"
        Me.btn_promeni.UseVisualStyleBackColor = False
        '
        'btn_boja
        '
        Me.btn_boja.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_boja.BackColor = System.Drawing.SystemColors.Control
        Me.btn_boja.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_boja.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_boja.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_boja.Location = New System.Drawing.Point(312, 216)
        Me.btn_boja.Name = "btn_boja"
        Me.btn_boja.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_boja.Size = New System.Drawing.Size(144, 32)
        Me.btn_boja.TabIndex = 8
        Me.btn_boja.Text = "U novoj boji"
        Me.btn_boja.UseVisualStyleBackColor = False
        '
        'btn_novi
        '
        Me.btn_novi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_novi.BackColor = System.Drawing.SystemColors.Control
        Me.btn_novi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_novi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_novi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_novi.Location = New System.Drawing.Point(312, 96)
        Me.btn_novi.Name = "btn_novi"
        Me.btn_novi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_novi.Size = New System.Drawing.Size(144, 32)
        Me.btn_novi.TabIndex = 5
        Me.btn_novi.Text = "Novi"
        Me.btn_novi.UseVisualStyleBackColor = False
        '
        'cmb_grp_prof
        '
        Me.cmb_grp_prof.BackColor = System.Drawing.Color.White
        Me.cmb_grp_prof.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_grp_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.cmb_grp_prof.Location = New System.Drawing.Point(16, 32)
        Me.cmb_grp_prof.Mandatory = False
        Me.cmb_grp_prof.Name = "cmb_grp_prof"
        Me.cmb_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_grp_prof.Size = New System.Drawing.Size(280, 22)
        Me.cmb_grp_prof.Sorted = True
        Me.cmb_grp_prof.TabIndex = 2
        Me.cmb_grp_prof.Visible = False
        '
        'lbl_grp_prof
        '
        Me.lbl_grp_prof.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_grp_prof.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_grp_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_grp_prof.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_grp_prof.Location = New System.Drawing.Point(16, 16)
        Me.lbl_grp_prof.Name = "lbl_grp_prof"
        Me.lbl_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_grp_prof.Size = New System.Drawing.Size(216, 16)
        Me.lbl_grp_prof.TabIndex = 51
        Me.lbl_grp_prof.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(614, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(116, 56)
        Me.PictureBox1.TabIndex = 62
        Me.PictureBox1.TabStop = False
        '
        'OpenPROmain2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(728, 511)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Picture1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(736, 519)
        Me.Name = "OpenPROmain2"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Glavni dijalog"
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.DataGridView_elementi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

    ''' <summary>
    ''' Deletes the SIS_DOD rows of TIP_SISTEMA 3 for every SIS_KITLAJSNA row that uses this bead on
    ''' any side, then sets ID_KIT_LAJSNE to 0 on the SIS_STAKLO rows linked to those rows. An
    ''' exception skips all remaining steps, and statements already run stay applied.
    ''' </summary>
    Private Function ObrisiOpremeZaKitlasjnu(ByVal id_kitlajsne As Integer) As Boolean
        Dim listaStaklaZaPreradu As New Collections.ArrayList
        Dim listaKitaZaPreradu As New Collections.ArrayList
        ' Stays True unless the Catch runs, so a bead that no SIS_KITLAJSNA row uses also returns
        ' True, after running no statement.
        Dim odgovor As Boolean = True
        Dim id_kita As Integer
        Dim jeKitDodat As Boolean
        Dim kit_id As Integer
        Dim staklo_id As Integer
        Try
            ' strSQL, opmSet and komandaCom are class members shared with ObrisiOpremeZaStaklo, so
            ' each step here overwrites what the previous query left in them.
            strSQL = "SELECT ID_SIS_KITLAJSNE "
            ' A row matches if the bead is in any of the four side columns, and it is returned
            ' once even when several sides match.
            strSQL = strSQL & "FROM SIS_KITLAJSNA WHERE (((ID_GORE)= " & id_kitlajsne & ")) OR "
            strSQL = strSQL & "(((ID_DOLE)=" & id_kitlajsne & ")) OR "
            strSQL = strSQL & "(((ID_LEVO)=" & id_kitlajsne & ")) OR "
            strSQL = strSQL & "(((ID_DESNO)=" & id_kitlajsne & "))"
            opmSet.Open(strSQL, MainFrame.DefInstance.conn)
            With opmSet
                ' An empty recordset has both BOF and EOF set, so this check skips the loop and
                ' leaves the list empty.
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do Until .EOF
                        ' The ids are gathered before anything is deleted because opmSet is reused
                        ' by the queries below and must be closed before it is reopened.
                        listaKitaZaPreradu.Add(Integer.Parse(.Fields("ID_SIS_KITLAJSNE").Value))
                        .MoveNext()
                    Loop
                End If
            End With
            opmSet.Close()

            ' Example: bead 7 sits in ID_GORE of row 10 and in ID_LEVO of row 12, so this loop
            ' runs for 10 and then 12, deleting their type 3 SIS_DOD rows and collecting the glass
            ' rows that point at each.
            For Each kit_id In listaKitaZaPreradu
                ' obrisi iz SIS_DOD
                strSQL = "DELETE FROM SIS_DOD WHERE ID_SISTEMA = " & kit_id
                ' Only rows of type 3 for this id are removed, so rows with the same ID_SISTEMA
                ' and another TIP_SISTEMA are kept.
                strSQL = strSQL & " AND TIP_SISTEMA = 3"
                ' The connection is set again before every Execute because komandaCom is shared
                ' and may have been left pointing elsewhere.
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                strSQL = "SELECT SIS_STAKLO.ID_SIS_STAKLA FROM SIS_STAKLO "
                strSQL = strSQL & "WHERE (((ID_KIT_LAJSNE)= " & kit_id & "))"
                ' opmSet was closed after the first query, so it can be opened again here, once
                ' per bead row.
                opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                With opmSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        Do Until .EOF
                            jeKitDodat = False
                            ' Linear search so that each glass id goes into the list once, and
                            ' each SIS_STAKLO row gets one update.
                            For Each id_kita In listaStaklaZaPreradu
                                If id_kita = Integer.Parse(.Fields("ID_SIS_STAKLA").Value) Then
                                    jeKitDodat = True
                                    Exit For
                                End If
                            Next
                            If Not jeKitDodat Then
                                listaStaklaZaPreradu.Add(Integer.Parse(.Fields("ID_SIS_STAKLA").Value))
                            End If
                            .MoveNext()
                        Loop
                    End If
                End With
                opmSet.Close()
            Next
            ' The updates start only after every bead row has been read, so no recordset is open
            ' while SIS_STAKLO is being changed.
            For Each staklo_id In listaStaklaZaPreradu
                ' The glass record is kept and only its link to the bead is cleared.
                strSQL = "UPDATE SIS_STAKLO SET ID_KIT_LAJSNE = 0 WHERE ID_SIS_STAKLA = " & staklo_id
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()

            Next

        Catch
            ' The error is swallowed and only this False reaches the caller, which cannot tell
            ' which step failed.
            odgovor = False

        End Try
        Return odgovor
    End Function
    ''' <summary>
    ''' Deletes the SIS_DOD rows of TIP_SISTEMA 2 for every SIS_STAKLO row that uses this glass in
    ''' any of its three glass columns.
    ''' </summary>
    Private Function ObrisiOpremeZaStaklo(ByVal id_stakla As Integer) As Boolean
        ' Matching ids are gathered before any delete is issued, because opmSet has to be closed
        ' before komandaCom runs.
        Dim listaStaklaZaPreradu As New Collections.ArrayList
        Dim odgovor As Boolean = True
        Dim id_kita As Integer

        Try
            ' A SIS_STAKLO row that holds this glass in two or three of the columns is still
            ' returned once, so its id is not added twice.
            strSQL = "SELECT ID_SIS_STAKLA "
            strSQL = strSQL & "FROM SIS_STAKLO WHERE (((ID_STAKLA)= " & id_stakla & ")) OR "
            strSQL = strSQL & "(((ID_STAKLA_SPOLJA)= " & id_stakla & " )) OR "
            strSQL = strSQL & "(((ID_STAKLA_UNUTRA)= " & id_stakla & " ))"

            opmSet.Open(strSQL, MainFrame.DefInstance.conn)
            With opmSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do Until .EOF
                        listaStaklaZaPreradu.Add(Integer.Parse(.Fields("ID_SIS_STAKLA").Value))
                        .MoveNext()
                    Loop
                End If
            End With
            ' The recordset is closed before the delete loop, so it can be opened again on the
            ' next call.
            opmSet.Close()

            ' Example: glass 5 is in ID_STAKLA_SPOLJA of row 20 and in ID_STAKLA of row 21, so two
            ' deletes run, removing the type 2 SIS_DOD rows for ids 20 and 21.
            For Each id_kita In listaStaklaZaPreradu
                strSQL = "DELETE FROM SIS_DOD WHERE ID_SISTEMA = " & id_kita
                strSQL = strSQL & " AND TIP_SISTEMA = 2"
                ' The connection is reset before each Execute, as in ObrisiOpremeZaKitlasjnu.
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
            Next
        Catch
            ' Deletes that ran before the exception stay applied, and SIS_STAKLO itself is never
            ' changed by this function.
            odgovor = False
        End Try
        ' Returns True when no SIS_STAKLO row uses the glass, since the empty list runs no delete.
        Return odgovor
    End Function

End Class
