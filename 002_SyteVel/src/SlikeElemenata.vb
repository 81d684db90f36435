' A Windows Forms dialog for choosing an image for an article, either from images already kept in
' a folder beside the database or by browsing for a new file that is copied into that folder on
' OK. On load it derives the folder from the database path and the article type, creates it if
' needed, lists its files and preselects the one whose name matches the name given to the
' constructor. Option buttons switch between new and existing mode, and size-mode buttons store
' one shared preview mode used by both the browse and list previews. After OK, the chosen name and
' path are read through two read-only properties.
Imports System.IO

Public Class SlikeElemenata
    Dim _izabranPostojeciFajl As FileInfo = Nothing
    Dim _noviFajl As FileInfo = Nothing
    Dim _tipArtikla As deklaracije.TipArtikla
    Dim _imageDir As DirectoryInfo
    Dim _existingImages As New List(Of FileInfo)
    Dim _nacinPrikaza As System.Windows.Forms.PictureBoxSizeMode = PictureBoxSizeMode.Normal
    Dim _izabranaSlika As String = String.Empty
    Dim _punaPutanjaIzabraneSlike As String = String.Empty
    ''' <summary>
    ''' When False, the Load handler returns at once, so no folder is resolved, nothing is listed
    ''' and _imageDir stays Nothing.
    ''' </summary>
    Dim loadForm As Boolean = True

    Public Sub New(ByVal loadForm As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.loadForm = loadForm
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' The Integer type code is assigned straight into the enum field; it selects the image
    ''' subfolder in Load.
    ''' </summary>
    Public Sub New(ByVal izabranaSlika As String, ByVal tipArtikla As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        _izabranaSlika = izabranaSlika
        _tipArtikla = tipArtikla
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Private Sub btn_open_dijalog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_open_dijalog.Click
        CommonDialog1.CheckFileExists = True
        CommonDialog1.CheckFileExists = True
        CommonDialog1.Filter = "Image Files (*.BMP;*.JPG;*.GIF;*.PNG;*.TIF;*.WMF)|*.BMP;*.JPG;*.GIF;*.PNG;*.TIF;*.WMF|All files (*.*)|*.*"
        CommonDialog1.Multiselect = False
        CommonDialog1.Title = deklaracije.Prevedi(1055)
        If CommonDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' _noviFajl stays Nothing until a file is confirmed here, which is what
            ' Button_OK_Click checks in new-file mode.
            _noviFajl = New FileInfo(CommonDialog1.FileName)
            txt_putanja.Text = _noviFajl.Name
            PictureBox1.ImageLocation = _noviFajl.FullName
            PictureBox1.SizeMode = _nacinPrikaza
        End If
    End Sub

    Private Sub SlikeElemenata_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If loadForm = False Then
            Exit Sub
        End If
        ApplyLocalization(0)
        'ensure directories...
        Dim dirName As String
        Dim pathDb As String = MainFrame.DefInstance.conn.DatabasePath

        'make sure we have a good path...
        Try
            ' InStrRev gives the 1-based position of the last backslash, so subtracting one drops
            ' both the backslash and the file name; for "C:\Data\baza.mdb" the position is 8 and
            ' Substring(0, 7) yields "C:\Data". A path with no backslash gives 0, a length of -1
            ' throws, and the form closes via the Catch.
            pathDb = pathDb.Substring(0, InStrRev(pathDb, "\") - 1)
        Catch
            MsgBox("Unable to find path to database folder!")
            Me.Close()
            Exit Sub
        End Try

        'get path to "common" SlikeElemenata directory
        dirName = System.IO.Path.Combine(pathDb, "SlikeElemenata")
        'ensure directory exists, if not, create one...
        Try
            If Not Directory.Exists(dirName) Then
                Directory.CreateDirectory(dirName)
            End If
        Catch ex As Exception
            MessageBox.Show("Unable to access/create images directories!")
            Me.Close()
            Exit Sub
        End Try

        'subfolder depends on _tipArtikla
        Select Case _tipArtikla
            Case deklaracije.TipArtikla.ta_profil
                dirName = System.IO.Path.Combine(dirName, "Profili")
            Case deklaracije.TipArtikla.ta_kitlajsna
                dirName = System.IO.Path.Combine(dirName, "Kitlajsne")
            Case deklaracije.TipArtikla.ta_guma
                dirName = System.IO.Path.Combine(dirName, "Gume")
            Case deklaracije.TipArtikla.ta_celik
                dirName = System.IO.Path.Combine(dirName, "Ojacanja")
            Case deklaracije.TipArtikla.ta_staklo
                dirName = System.IO.Path.Combine(pathDb, "Ispune")
        End Select

        'ensure directory exists, if not, create one...
        Try
            If Not Directory.Exists(dirName) Then
                Directory.CreateDirectory(dirName)
            End If
        Catch ex As Exception
            MessageBox.Show("Unable to access/create specific images directory!")
            Me.Close()
            Exit Sub
        End Try

        'get files...
        _imageDir = New DirectoryInfo(dirName)

        If Not _imageDir Is Nothing Then
            Dim files As FileInfo() = _imageDir.GetFiles()
            _existingImages.AddRange(files)
            ' Runs only after _existingImages is filled, since the list and the preselection are
            ' built from it.
            PopuniListuSlika()
        End If
    End Sub

    Private Sub PopuniListuSlika()
        Dim fajl As FileInfo

        ' Items are the FileInfo objects themselves, so the list shows each file's name and the
        ' selection handler can cast back to FileInfo.
        lst_bitmap.Items.Clear()
        For Each fajl In _existingImages
            lst_bitmap.Items.Add(fajl)
        Next fajl

        For Each fajl In lst_bitmap.Items
            ' A case-sensitive comparison of the bare file name with the name passed in; a name
            ' that differs only by case or includes a directory matches nothing, and the dialog
            ' starts in new-file mode.
            If String.Compare(fajl.Name, _izabranaSlika) = 0 Then
                ' Setting SelectedItem raises SelectedIndexChanged, which loads the preview and
                ' also records the file.
                lst_bitmap.SelectedItem = fajl
                _izabranPostojeciFajl = fajl
                Exit For
            End If
        Next

        ' Checking an option raises its CheckedChanged handler, which enables the matching
        ' controls and disables the others.
        If _izabranPostojeciFajl Is Nothing Then
            opt_nova.Checked = True
        Else
            opt_postojeca.Checked = True
        End If
    End Sub

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        If opt_nova.Checked = True Then
            If _noviFajl Is Nothing Then
                MsgBox("Niste izabrali ni jedan fajl!")
                Exit Sub
            Else
                'kopiramo fajl u _imageDir
                PictureBox1.Image = Nothing
                Try
                    ' The copy keeps the original file name and overwrites any file of that name
                    ' already in the image folder.
                    File.Copy(_noviFajl.FullName, Path.Combine(_imageDir.FullName, _noviFajl.Name), True)
                    _izabranaSlika = _noviFajl.Name
                    ' Holds the full path of the file the user browsed to.
                    _punaPutanjaIzabraneSlike = _noviFajl.FullName
                Catch ex As Exception
                    MsgBox("I/O error! Unable to copy image to destination directory. Operation aborted.")
                    Exit Sub
                End Try

            End If
        Else
            ' Set either by the preselection in PopuniListuSlika or by the user clicking in the
            ' list.
            If _izabranPostojeciFajl Is Nothing Then
                MsgBox("Niste izabrali ni jedan od postojecih fajlova!")
                Exit Sub
            Else
                _izabranaSlika = _izabranPostojeciFajl.Name
                _punaPutanjaIzabraneSlike = _izabranPostojeciFajl.FullName
            End If
        End If
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lst_bitmap_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_bitmap.SelectedIndexChanged
        ' SelectedIndex is -1 when the list has no selection, such as after Items.Clear.
        If lst_bitmap.SelectedIndex < 0 Then
            Exit Sub
        End If

        Dim selectedFajl As FileInfo

        selectedFajl = lst_bitmap.SelectedItem
        If selectedFajl Is Nothing Then
            Exit Sub
        End If

        PictureBox1.ImageLocation = selectedFajl.FullName
        PictureBox1.SizeMode = _nacinPrikaza
        _izabranPostojeciFajl = selectedFajl
    End Sub

    Private Sub opt_nova_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_nova.CheckedChanged
        txt_putanja.Enabled = True
        btn_open_dijalog.Enabled = True

        lst_bitmap.Enabled = False
    End Sub

    Private Sub opt_postojeca_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_postojeca.CheckedChanged
        txt_putanja.Enabled = False
        btn_open_dijalog.Enabled = False
        lst_bitmap.Enabled = True
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        ' The mode is kept in _nacinPrikaza so the next image shown, from the browse dialog or the
        ' list, opens with the same mode.
        _nacinPrikaza = PictureBoxSizeMode.CenterImage
        PictureBox1.SizeMode = _nacinPrikaza
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        _nacinPrikaza = PictureBoxSizeMode.Normal
        PictureBox1.SizeMode = _nacinPrikaza
    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        _nacinPrikaza = PictureBoxSizeMode.StretchImage
        PictureBox1.SizeMode = _nacinPrikaza
    End Sub

    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged
        _nacinPrikaza = PictureBoxSizeMode.Zoom
        PictureBox1.SizeMode = _nacinPrikaza
    End Sub
    ''' <summary>
    ''' Before OK this returns the name passed to the constructor; after OK it returns the name
    ''' chosen in either mode.
    ''' </summary>
    Public ReadOnly Property IzabranaSlika() As String
        Get
            IzabranaSlika = _izabranaSlika
        End Get
    End Property
    ''' <summary>
    ''' Empty until OK succeeds, and left unchanged on Cancel.
    ''' </summary>
    Public ReadOnly Property PunaPutanjaDoIzabraneSlike() As String
        Get
            PunaPutanjaDoIzabraneSlike = _punaPutanjaIzabraneSlike
        End Get
    End Property
End Class
