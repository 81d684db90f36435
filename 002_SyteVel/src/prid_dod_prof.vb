' Edits the additional elements attached to one main profile. Each is stored as a PRID_DOD_EL row
' keyed by the main profile id, the element id, the element kind (0, 2, 4 or 6, each read from its
' own table) and a running VISESTRUKI number, and each row carries a formula. The kind chosen in
' cmb_namena drives PopuniLevuListu, which fills the available-elements list, and popuniGrid,
' which fills the grid of assigned rows for that kind, or for all kinds when chk_svi is checked.
' Selecting in either list loads id_dod_el, tip_elementa and visestrukiIndex into fields that the
' add, remove and copy buttons then use to build their SQL. All database work goes through the
' connection on MainFrame.DefInstance, one reusable command and one reusable recordset.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic

Friend Class prid_dod_prof
	Inherits LocalizedForm
	
	''' <summary>
	''' Shared SQL buffer; every method overwrites it before use, so its value only matters inside
	''' one method.
	''' </summary>
	Private strSQL As String
	''' <summary>
	''' Display text for one row, built as code and name (or name only) before the item is added to
	''' a list.
	''' </summary>
	Private unos As String
	''' <summary>
	''' Reused for every statement that returns no rows; its connection is set again before each
	''' Execute.
	''' </summary>
	Private komandaCom As New ADODB.Command
	''' <summary>
	''' Single recordset shared by all queries: each method opens and closes it within itself, so a
	''' method must not call another that opens it while it is still open.
	''' </summary>
	Private DodProfSet As New ADODB.RecordSet
	''' <summary>
	''' VISESTRUKI of the grid row being edited; 0 means a new assignment, so btnDesno inserts
	''' without deleting first. Rows added by btnDesno are numbered from 1.
	''' </summary>
	Private visestrukiIndex As Integer
	''' <summary>
	''' Id of the selected element in its kind's source table, taken from whichever list was clicked
	''' last.
	''' </summary>
	Private id_dod_el As Integer
	Private id_grp_prof As Integer
	''' <summary>
	''' Main profile whose assignments are edited; it is fixed for the life of the form.
	''' </summary>
	Private id_gl_prof As Integer
	Private naziv_profila As String
	''' <summary>
	''' Kind code 0, 2, 4 or 6, matching the combo values; it is set from the combo or from a
	''' selected grid row, so in the all-kinds view it can differ from the combo.
	''' </summary>
	Private tip_elementa As Integer
	''' <summary>
	''' When True, popuniGrid lists every kind at once instead of only tip_elementa.
	''' </summary>
	Private svi_zajedno As Boolean
    ''' <summary>
    ''' Entries pair (unit symbol, unit id) with a DOD_PROF id; PopuniLevuListu fills it for kind 6
    ''' and PodesiLabelJedMere searches it.
    ''' </summary>
    Private _jediniceMereDodProf As New List(Of UredjeniPar)

    ''' <summary>
    ''' When False, the Load handler skips all of its setup.
    ''' </summary>
    Private loadForm As Boolean = True

    ''' <summary>
    ''' Builds the form without ids, so the Integer id fields stay 0; passing False leaves Load
    ''' doing nothing.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)

        InitializeComponent()

        Me.loadForm = loadForm

    End Sub

    ''' <summary>
    ''' Sets the group, the main profile and the caption name; loadForm keeps its default True, so
    ''' Load fills everything.
    ''' </summary>
    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_gl_prof As Integer, ByVal naziv_profila As String)

        Me.InitializeComponent()

        Me.id_grp_prof = id_grp_prof
        Me.id_gl_prof = id_gl_prof
        Me.naziv_profila = naziv_profila

    End Sub

    Private Sub btnDesno_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles btnDesno.Click

        Dim redniBroj As Integer

        ' Or evaluates both sides, so ProveraFormule also runs on an empty box; an empty or
        ' rejected formula shows message 590 and writes nothing.
        If txtFormula.Text = "" Or Not ProveraFormule(txtFormula.Text) Then
            MsgBox(Prevedi(590))
            Exit Sub
        End If

        'obrisati stavku u odgovarajucoj listi i navedene je prebaciti u drugu listu 
        If visestrukiIndex = Nothing = False Then
            strSQL = "DELETE * FROM PRID_DOD_EL "
            strSQL = strSQL & "WHERE ( ID_DOD_EL = " & id_dod_el
            strSQL = strSQL & "AND ID_GL_PROF = " & id_gl_prof
            strSQL = strSQL & " AND VISESTRUKI = " & visestrukiIndex
            strSQL = strSQL & " AND TIP_DOD_EL = " & tip_elementa & ")"

            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
        End If

        ' Reads the highest VISESTRUKI for this profile, element and kind; with none found,
        ' redniBroj stays 0 and the new row gets 1. Example: rows 1, 2 and 3 exist and row 2 is
        ' being edited; row 2 is deleted above, the maximum is 3, so the edited row is written
        ' back as 4.
        strSQL = "SELECT VISESTRUKI FROM PRID_DOD_EL WHERE ID_GL_PROF = " & id_gl_prof
        strSQL = strSQL & " AND ID_DOD_EL = " & id_dod_el
        strSQL = strSQL & " AND TIP_DOD_EL = " & tip_elementa
        strSQL = strSQL & " ORDER BY VISESTRUKI DESC"

        DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)
        With DodProfSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                redniBroj = Integer.Parse(CType(.Fields("Visestruki").Value, String))
            End If
        End With
        DodProfSet.Close()

        ' Without a column list the values fill the table in column order: profile, element, kind,
        ' number, formula, as named explicitly in the copy statement below.
        strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_gl_prof
        strSQL = strSQL & ", " & id_dod_el
        strSQL = strSQL & ", " & tip_elementa
        strSQL = strSQL & ", " & redniBroj + 1
        ' Doubling single quotes keeps the formula a valid SQL string literal.
        strSQL = strSQL & ", '" & txtFormula.Text.Replace("'", "''") & "')"

        'upis u bazu
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        'popunjavanje leve liste

        tip_elementa = CType(cmb_namena.SelectedItem, UredjeniPar).Drugi
        PopuniLevuListu()

        'popunjavanje gridflexa sa dodatnim profilima
        popuniGrid()

        'postavke interfejsa na pocetne vrednosti
        btnDesno.Enabled = False
        btnLevo.Enabled = False
        txtFormula.Text = "0"
        ' Back to 0 so the next add inserts rather than replaces.
        visestrukiIndex = Nothing

        ' NAPRAVI LOCK FAJL ZA RESTRIKTNE PODATKE!
        NapraviLockFajl(0, Prevedi(591) & " " & naziv_profila)
    End Sub

    ''' <summary>
    ''' Replaces every assignment of this profile, of all kinds, with a copy of the rows of the
    ''' profile selected in lstProfili, keeping their kinds, numbers and formulas. Both statements
    ''' run in one transaction, and the button is enabled only after a selection in lstProfili.
    ''' </summary>
    Private Sub btnKopiraj_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles btnKopiraj.Click

        ' Cleared first so the counts checked below reflect only errors raised by these
        ' statements.
        MainFrame.DefInstance.conn.Errors.Clear()
        MainFrame.DefInstance.conn.BeginTrans()

        strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_GL_PROF = " & id_gl_prof
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.CommandText = strSQL
        komandaCom.Execute()

        ' On error the transaction is rolled back and the method exits, leaving the button enabled
        ' and the lists as they were.
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If

        strSQL = "INSERT INTO PRID_DOD_EL (ID_GL_PROF, ID_DOD_EL, TIP_DOD_EL, VISESTRUKI, FORMULA)" &
                 " SELECT "
        strSQL = strSQL & id_gl_prof & " , ID_DOD_EL, TIP_DOD_EL, VISESTRUKI, FORMULA FROM PRID_DOD_EL "
        strSQL = strSQL & "WHERE ID_GL_PROF =" & CType(lstProfili.SelectedItem, UredjeniPar).Drugi

        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.CommandText = strSQL
        komandaCom.Execute()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If

        ' Committed only after both the delete and the insert report no errors.
        MainFrame.DefInstance.conn.CommitTrans()

        btnKopiraj.Enabled = False

        tip_elementa = CType(cmb_namena.SelectedItem, UredjeniPar).Drugi
        PopuniLevuListu()

        'popunjavanje gridflexa sa dodatnim profilima
        popuniGrid()

        ' NAPRAVI LOCK FAJL ZA RESTRIKTNE PODATKE!
        NapraviLockFajl(0, Prevedi(592) & " " & naziv_profila)

    End Sub

	''' <summary>
	''' Deletes the one row identified by the four key fields loaded when a grid row was selected.
	''' Only the grid is refreshed, because the available list never reads PRID_DOD_EL.
	''' </summary>
	Private Sub btnLevo_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles btnLevo.Click
		
		'obrisati stavku u odgovarajucoj listi i navedene je prebaciti u drugu listu
		
		strSQL = "DELETE FROM PRID_DOD_EL WHERE ( ID_GL_PROF = " & id_gl_prof
		strSQL = strSQL & "AND ID_DOD_EL = " & id_dod_el
		strSQL = strSQL & " AND VISESTRUKI = " & visestrukiIndex
		strSQL = strSQL & " AND TIP_DOD_EL = " & tip_elementa & ")"
		
		'upis u bazu
		komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
		komandaCom.CommandText = strSQL
		komandaCom.Execute()
		
		'popunjavanje gridflexa sa dodatnim profilima
		popuniGrid()
		
		'postavke interfejsa na pocetne vrednosti
		btnDesno.Enabled = False
		btnLevo.Enabled = False
		txtFormula.Text = "0"

		' NAPRAVI LOCK FAJL ZA RESTRIKTNE PODATKE!
		NapraviLockFajl(2, Prevedi(593) & " " & naziv_profila)
		
		Label_jed_mere.Text = String.Empty
		
	End Sub
	
	Private Sub btnZavrsi_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles btnZavrsi.Click
		
		' Undoes the registration made in Load before the form closes.
		MainFrame.VB7Forms.Forms.Remove(Me)
		
		Me.Close()
		
	End Sub
	
	Private Sub prid_dod_prof_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        If loadForm Then
            ApplyLocalization(0)

            MainFrame.VB7Forms.Forms.Add(Me)

            ' The title uses the name passed to the constructor; naziv_profila is replaced from
            ' the database further down, and that value is what the lock-file messages use.
            Me.Text = String.Format("{0} {1}", Prevedi(260), naziv_profila)

            'flexgrida sa dodatnim profilima
            lst_dod_prof.Columns.Add(Prevedi(245), 100, HorizontalAlignment.Left)
            lst_dod_prof.Columns.Add(Prevedi(244), 110, HorizontalAlignment.Left)
            lst_dod_prof.Columns.Add(Prevedi(522), 170, HorizontalAlignment.Left)

            ' Zero-width columns carry ID_DOD_EL, VISESTRUKI and TIP_DOD_EL as subitems 3, 4 and
            ' 5, which are read back when a grid row is selected.
            lst_dod_prof.Columns.Add("", 0, HorizontalAlignment.Right)
            lst_dod_prof.Columns.Add("", 0, HorizontalAlignment.Right)
            lst_dod_prof.Columns.Add("", 0, HorizontalAlignment.Right)

            svi_zajedno = False

            cmb_namena.Items.Clear()
            ' Each item pairs a caption with the kind code stored in TIP_DOD_EL; the code picks
            ' the source table in popuniGrid and PopuniLevuListu.
            cmb_namena.Items.Add(New UredjeniPar(Prevedi(223), 0))
            cmb_namena.Items.Add(New UredjeniPar(Prevedi(332), 2))
            cmb_namena.Items.Add(New UredjeniPar(Prevedi(221), 4))
            cmb_namena.Items.Add(New UredjeniPar(Prevedi(980), 6))

            ' After Items.Clear the index is -1, so this raises cmb_namena_SelectedIndexChanged,
            ' which loads kind 0 before the profile name below is read.
            cmb_namena.SelectedIndex = 0

            visestrukiIndex = 0

            'ucitavanje naziva profila
            strSQL = "SELECT IME_GL_PROF, SIFRA_GL_PROF FROM GL_PROF WHERE ID_GL_PROF = " & id_gl_prof
            DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)
            With DodProfSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    naziv_profila = .Fields("IME_GL_PROF").Value.ToString & " - " & .Fields("SIFRA_GL_PROF").Value.ToString
                End If
            End With
            DodProfSet.Close()

            ' If the box was unchecked, this raises chk_svi_CheckedChanged, which sets svi_zajedno
            ' to True so the grid lists all kinds.
            chk_svi.Checked = True

            PopuniLevuListu()

            'popunjavanje gridflexa sa dodatnim profilima
            popuniGrid()

            ' Items are appended without clearing, so this runs only here.
            PopuniListuProfila()

            ' Binds each search box to the list it filters.
            XFindBox1.BoundGridControl = lstDostupni
            XFindBox2.BoundGridControl = lstProfili
        End If

    End Sub

    ''' <summary>
    ''' Clears and refills the grid from PRID_DOD_EL joined to each kind's table: GL_PROF for 0,
    ''' OJ_PROF for 2, SIS_GUMA for 4 and DOD_PROF for 6.
    ''' </summary>
    Public Sub popuniGrid()
        lst_dod_prof.Items.Clear()

        If svi_zajedno Then
            ' All four kinds in one UNION; OJ_PROF and SIS_GUMA have no code column, so '' AS
            ' SIFRA keeps the column lists aligned.
            strSQL = "SELECT GL_PROF.IME_GL_PROF as NAZIV, PRID_DOD_EL.VISESTRUKI, PRID_DOD_EL.ID_DOD_EL, GL_PROF.SIFRA_GL_PROF as SIFRA, PRID_DOD_EL.FORMULA, PRID_DOD_EL.TIP_DOD_EL FROM "
            strSQL = strSQL & "GL_PROF INNER JOIN PRID_DOD_EL ON GL_PROF.ID_GL_PROF = "
            strSQL = strSQL & "PRID_DOD_EL.ID_DOD_EL WHERE PRID_DOD_EL.ID_GL_PROF = " & id_gl_prof
            strSQL = strSQL & " AND TIP_DOD_EL = 0 "
            strSQL = strSQL & " UNION "
            strSQL = strSQL & "SELECT OJ_PROF.NAZIV_OJ as NAZIV, PRID_DOD_EL.VISESTRUKI, PRID_DOD_EL.ID_DOD_EL, '' as SIFRA, PRID_DOD_EL.FORMULA, PRID_DOD_EL.TIP_DOD_EL FROM "
            strSQL = strSQL & "OJ_PROF INNER JOIN PRID_DOD_EL ON OJ_PROF.ID_OJ_PROF = "
            strSQL = strSQL & "PRID_DOD_EL.ID_DOD_EL WHERE PRID_DOD_EL.ID_GL_PROF = " & id_gl_prof
            strSQL = strSQL & " AND TIP_DOD_EL = 2 "
            strSQL = strSQL & " UNION "
            strSQL = strSQL & "SELECT SIS_GUMA.NAZIV_GUME as NAZIV, PRID_DOD_EL.VISESTRUKI, PRID_DOD_EL.ID_DOD_EL, '' as SIFRA, PRID_DOD_EL.FORMULA, PRID_DOD_EL.TIP_DOD_EL FROM "
            strSQL = strSQL & "SIS_GUMA INNER JOIN PRID_DOD_EL ON SIS_GUMA.ID_GUME = "
            strSQL = strSQL & "PRID_DOD_EL.ID_DOD_EL WHERE PRID_DOD_EL.ID_GL_PROF = " & id_gl_prof
            strSQL = strSQL & " AND TIP_DOD_EL = 4 "
            strSQL = strSQL & " UNION "
            strSQL = strSQL & "SELECT DOD_PROF.NAZIV_DOD_PROF as NAZIV, PRID_DOD_EL.VISESTRUKI, PRID_DOD_EL.ID_DOD_EL, DOD_PROF.SIFRA_DOD_PROF as SIFRA, PRID_DOD_EL.FORMULA, PRID_DOD_EL.TIP_DOD_EL FROM "
            strSQL = strSQL & "DOD_PROF INNER JOIN PRID_DOD_EL ON DOD_PROF.ID_DOD_PROF = "
            strSQL = strSQL & "PRID_DOD_EL.ID_DOD_EL WHERE PRID_DOD_EL.ID_GL_PROF = " & id_gl_prof
            strSQL = strSQL & " AND TIP_DOD_EL = 6 "
        Else
            ' Only the current kind, using the same join and columns as the matching part of the
            ' UNION.
            Select Case tip_elementa
                Case 0
                    strSQL = "SELECT GL_PROF.IME_GL_PROF as NAZIV, PRID_DOD_EL.VISESTRUKI, PRID_DOD_EL.ID_DOD_EL, GL_PROF.SIFRA_GL_PROF as SIFRA, PRID_DOD_EL.FORMULA, PRID_DOD_EL.TIP_DOD_EL FROM "
                    strSQL = strSQL & "GL_PROF INNER JOIN PRID_DOD_EL ON GL_PROF.ID_GL_PROF = "
                    strSQL = strSQL & "PRID_DOD_EL.ID_DOD_EL WHERE PRID_DOD_EL.ID_GL_PROF = " & id_gl_prof
                    strSQL = strSQL & " AND TIP_DOD_EL = 0 "
                Case 2
                    strSQL = "SELECT OJ_PROF.NAZIV_OJ as NAZIV, PRID_DOD_EL.VISESTRUKI, PRID_DOD_EL.ID_DOD_EL, '' as SIFRA, PRID_DOD_EL.FORMULA, PRID_DOD_EL.TIP_DOD_EL FROM "
                    strSQL = strSQL & "OJ_PROF INNER JOIN PRID_DOD_EL ON OJ_PROF.ID_OJ_PROF = "
                    strSQL = strSQL & "PRID_DOD_EL.ID_DOD_EL WHERE PRID_DOD_EL.ID_GL_PROF = " & id_gl_prof
                    strSQL = strSQL & " AND TIP_DOD_EL = 2 "
                Case 4
                    strSQL = "SELECT SIS_GUMA.NAZIV_GUME as NAZIV, PRID_DOD_EL.VISESTRUKI, PRID_DOD_EL.ID_DOD_EL, '' as SIFRA, PRID_DOD_EL.FORMULA, PRID_DOD_EL.TIP_DOD_EL FROM "
                    strSQL = strSQL & "SIS_GUMA INNER JOIN PRID_DOD_EL ON SIS_GUMA.ID_GUME = "
                    strSQL = strSQL & "PRID_DOD_EL.ID_DOD_EL WHERE PRID_DOD_EL.ID_GL_PROF = " & id_gl_prof
                    strSQL = strSQL & " AND TIP_DOD_EL = 4 "
                Case 6
                    strSQL = "SELECT DOD_PROF.NAZIV_DOD_PROF as NAZIV, PRID_DOD_EL.VISESTRUKI, PRID_DOD_EL.ID_DOD_EL, DOD_PROF.SIFRA_DOD_PROF as SIFRA, PRID_DOD_EL.FORMULA, PRID_DOD_EL.TIP_DOD_EL FROM "
                    strSQL = strSQL & "DOD_PROF INNER JOIN PRID_DOD_EL ON DOD_PROF.ID_DOD_PROF = "
                    strSQL = strSQL & "PRID_DOD_EL.ID_DOD_EL WHERE PRID_DOD_EL.ID_GL_PROF = " & id_gl_prof
                    strSQL = strSQL & " AND TIP_DOD_EL = 6 "
            End Select
        End If

        DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)
        With DodProfSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    ' Index order must match the columns made in Load: code, name, formula, then
                    ' the three hidden keys.
                    Dim st(6) As String
                    st(0) = .Fields("SIFRA").Value.ToString
                    st(1) = .Fields("NAZIV").Value.ToString
                    st(2) = .Fields("FORMULA").Value.ToString
                    ' Parsed as Integer and turned back into text under Option Strict Off, so the
                    ' hidden columns hold plain numbers for Integer.Parse later.
                    st(3) = Integer.Parse(CType(.Fields("ID_DOD_EL").Value, String))
                    st(4) = Integer.Parse(CType(.Fields("VISESTRUKI").Value, String))
                    st(5) = Integer.Parse(CType(.Fields("TIP_DOD_EL").Value, String))
                    Dim tmpItem As New System.Windows.Forms.ListViewItem(st)
                    lst_dod_prof.Items.Add(tmpItem)
                    .MoveNext()
                Loop Until .EOF = True
            End If
        End With

        DodProfSet.Close()
    End Sub

    ''' <summary>
    ''' Fills the copy-source list with main profiles of the same group whose type is below
    ''' V_KUTIJA, or above V_PODELA while excluding type 2147483647 and V_OKLAGIJA, sorted by code.
    ''' Each item keeps the profile id that btnKopiraj reads.
    ''' </summary>
    Public Sub PopuniListuProfila()
        strSQL = "SELECT ID_GL_PROF, IME_GL_PROF, SIFRA_GL_PROF, ID_TIP_PROF FROM GL_PROF WHERE "
        strSQL = strSQL & " ID_GRP_PROF = " & id_grp_prof
        strSQL = strSQL & " AND ID_TIP_PROF < " & VratiTipProfilaLong("V_KUTIJA") & " AND ID_GL_PROF NOT IN "
        strSQL = strSQL & "( SELECT ID_GL_PROF FROM GL_PROF WHERE ID_GRP_PROF = " & id_grp_prof
        strSQL = strSQL & " AND ID_TIP_PROF = 2147483647 ) "
        strSQL = strSQL & " UNION "
        strSQL = strSQL & "SELECT ID_GL_PROF, IME_GL_PROF, SIFRA_GL_PROF, ID_TIP_PROF FROM GL_PROF "
        strSQL = strSQL & "WHERE ID_GRP_PROF = " & id_grp_prof
        strSQL = strSQL & " AND ID_TIP_PROF > " & VratiTipProfilaLong("V_PODELA")
        strSQL = strSQL & " AND ID_TIP_PROF <> 2147483647 AND ID_TIP_PROF <> " & VratiTipProfilaLong("V_OKLAGIJA")
        strSQL = strSQL & " ORDER BY SIFRA_GL_PROF"


        DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)
        With DodProfSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    unos = .Fields("SIFRA_GL_PROF").Value.ToString() & " - " & .Fields("IME_GL_PROF").Value.ToString()
                    lstProfili.Items.Add(New UredjeniPar(unos, Integer.Parse(CType(.Fields("id_gl_prof").Value, String))))
                    .MoveNext()
                Loop Until .EOF = True
            End If
        End With
        DodProfSet.Close()
    End Sub

    ''' <summary>
    ''' Refills the available list for tip_elementa; each item carries the element id that
    ''' lstDostupni_SelectedIndexChanged copies into id_dod_el.
    ''' </summary>
    Public Sub PopuniLevuListu()
        lstDostupni.Items.Clear()
        ' Stays -1 when the group has no OJ_PROF rows.
        Dim id_roditeljskog_profila As Integer = -1

        Select Case tip_elementa
            Case 0
                strSQL = "SELECT ID_GL_PROF as ID, IME_GL_PROF as NAZIV, SIFRA_GL_PROF as SIFRA "
                strSQL = strSQL & "FROM GL_PROF WHERE ID_GRP_PROF = " & id_grp_prof

                ' Main profiles of the group, leaving out type 2147483647 and the three named
                ' types.
                strSQL = strSQL & " AND ID_TIP_PROF NOT IN ( 2147483647 "
                strSQL = strSQL & " , " & VratiTipProfilaLong("V_KUTIJA")
                strSQL = strSQL & " , " & VratiTipProfilaLong("V_PODELA")
                strSQL = strSQL & " , " & VratiTipProfilaLong("V_OKLAGIJA")
                strSQL = strSQL & ") "
            Case 2   ' za oblikovanje ramova, rucno unosenje
                ' The lowest ID_OJ_PROF of the group is read first and left out of the list built
                ' below.
                strSQL = String.Format("SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = {0} ORDER BY ID_OJ_PROF ASC", id_grp_prof)

                DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

                With DodProfSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        id_roditeljskog_profila = Integer.Parse(CType(.Fields("id_oj_prof").Value, String))
                    End If
                End With
                DodProfSet.Close()

                strSQL = "SELECT ID_OJ_PROF as ID, NAZIV_OJ as NAZIV "
                strSQL = strSQL & "FROM OJ_PROF WHERE ID_GRP_PROF = " & id_grp_prof
                strSQL = strSQL & " AND ID_OJ_PROF <> " & id_roditeljskog_profila
            Case 4 ' za kutne profile, automatsko oblikovanje i guma, ''ovo je samo sifra "NAZIV_GUME", ILI FORMULA AKO NIJE IZABRANI AUTOMATSKI
                strSQL = "SELECT ID_GUME as ID, NAZIV_GUME as NAZIV "
                strSQL = strSQL & "FROM SIS_GUMA WHERE ID_GRP_PROF = " & id_grp_prof
            Case 6
                ' Joins the unit of measure so each element's unit can be shown beside the
                ' formula.
                strSQL = "SELECT DOD_PROF.ID_DOD_PROF as ID, DOD_PROF.NAZIV_DOD_PROF as NAZIV, DOD_PROF.SIFRA_DOD_PROF as SIFRA, JED_MERE.SIMBOL_1000, JED_MERE.ID_JED_MERE "
                strSQL = strSQL & "FROM DOD_PROF INNER JOIN JED_MERE ON (DOD_PROF.JED_MERE = JED_MERE.ID_JED_MERE) WHERE DOD_PROF.ID_GRP_PROF = " & id_grp_prof
        End Select

        DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DodProfSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    Select Case tip_elementa
                        Case 0
                            unos = .Fields("SIFRA").Value.ToString() & " - " & .Fields("NAZIV").Value.ToString()
                        Case 6
                            unos = .Fields("SIFRA").Value.ToString() & " - " & .Fields("NAZIV").Value.ToString()

                            Dim par_jm As New UredjeniPar(.Fields("SIMBOL_1000").Value.ToString, Integer.Parse(CType(.Fields("ID_JED_MERE").Value, String)))
                            ' Stored as ((symbol, unit id), element id); PodesiLabelJedMere
                            ' matches on the element id and uses the first entry it finds.
                            _jediniceMereDodProf.Add(New UredjeniPar(par_jm, Integer.Parse(CType(.Fields("ID").Value, String))))
                        Case 2, 4
                            unos = .Fields("NAZIV").Value.ToString()
                    End Select

                    lstDostupni.Items.Add(New UredjeniPar(unos, Integer.Parse(CType(.Fields("ID").Value, String))))
                    .MoveNext()
                Loop Until .EOF = True
            End If
        End With
        DodProfSet.Close()

        Label_jed_mere.Text = String.Empty
        XFindBox1.Reevaluate()

    End Sub

    ''' <summary>
    ''' Selecting an available element starts a new assignment. The grid selection is cleared (its
    ''' handler then exits on the empty selection), visestrukiIndex 0 makes btnDesno insert, and
    ''' removal is disabled.
    ''' </summary>
    Private Sub lstDostupni_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lstDostupni.SelectedIndexChanged

        If lstDostupni.SelectedIndex < 0 Then Exit Sub

        ' obrisati sve selektovane stavke iz dodatnim profilima

        lst_dod_prof.SelectedItems.Clear()
        visestrukiIndex = 0
        txtFormula.Text = "0"
        ' The kind comes from the combo, not from any grid row selected earlier.
        tip_elementa = CType(cmb_namena.SelectedItem, UredjeniPar).Drugi

        btnDesno.Enabled = True
        btnLevo.Enabled = False

        id_dod_el = CType(lstDostupni.SelectedItem, UredjeniPar).Drugi

        PodesiLabelJedMere()
    End Sub

    Private Sub lstProfili_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lstProfili.SelectedIndexChanged

        If lstProfili.SelectedIndex < 0 Then Exit Sub

        btnKopiraj.Enabled = True

    End Sub

	''' <summary>
	''' Character code 12 opens the legend for the formula box through MainFrame; a key that maps to
	''' code 0 is swallowed.
	''' </summary>
	Private Sub txtFormula_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFormula.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 12 Then
			MainFrame.DefInstance.PozoviLegendu(txtFormula)
		End If
		
		If KeyAscii = 0 Then eventArgs.Handled = True
		
	End Sub
	
	Private Sub FlexGrid_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
		
		
	End Sub

    ''' <summary>
    ''' Loads the key fields of the selected assignment from its hidden columns, reads its formula
    ''' from the database, and enables both replace and remove. Clearing lstDostupni's selection
    ''' makes that handler exit on its negative index.
    ''' </summary>
    Private Sub lst_dod_prof_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_dod_prof.SelectedIndexChanged


        If lst_dod_prof.SelectedItems.Count = 0 Then Exit Sub

        ' obrisati se selektovane stavke iz dodatnih profila

        lstDostupni.SelectedItems.Clear()

        ' ucitati parametre selektovanog dodatnog profila    
		id_dod_el = Integer.Parse(lst_dod_prof.SelectedItems(0).SubItems(3).Text)
        tip_elementa = Integer.Parse(lst_dod_prof.SelectedItems(0).SubItems(5).Text)
        ' A nonzero value here makes btnDesno delete this row before inserting its replacement.
        visestrukiIndex = Integer.Parse(lst_dod_prof.SelectedItems(0).SubItems(4).Text)

		'ucitavanje formule selektovanog gridflexa
        strSQL = "SELECT FORMULA FROM PRID_DOD_EL WHERE (ID_DOD_EL = "
		strSQL = strSQL & id_dod_el
		strSQL = strSQL & " AND ID_GL_PROF = " & id_gl_prof
		strSQL = strSQL & " AND VISESTRUKI = " & visestrukiIndex
		strSQL = strSQL & " AND TIP_DOD_EL = " & tip_elementa & " )"
		
		DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)
		With DodProfSet
			If Not .BOF And Not .EOF Then
                .MoveFirst()
                txtFormula.Text = .Fields("Formula").Value.ToString
            End If
		End With
		DodProfSet.Close()

        PodesiLabelJedMere() 'Ova instrukcija treba uvek da se odradi nakon DodProfSet.Close

        btnDesno.Enabled = True
        btnLevo.Enabled = True
    End Sub

    ''' <summary>
    ''' For kind 6, shows the unit of the selected element: unit id 0 gives the localized default
    ''' text, otherwise the symbol; with no entry for id_dod_el the label keeps its text. Other
    ''' kinds always show mm.
    ''' </summary>
    Private Sub PodesiLabelJedMere()

        If tip_elementa = 6 Then
            For Each par As UredjeniPar In _jediniceMereDodProf

                If par.Drugi = id_dod_el Then
                    If par.Prvi.Drugi = 0 Then
                        Me.Label_jed_mere.Text = VratiLokalizacijuJedMere(0)
                    Else
                        Me.Label_jed_mere.Text = par.Prvi.Prvi
                    End If
                    Exit For
                End If
            Next
        Else
            Me.Label_jed_mere.Text = "mm"
        End If

    End Sub

	''' <summary>
	''' Switching kind refills both lists; in the all-kinds view the grid content itself does not
	''' change.
	''' </summary>
	Private Sub cmb_namena_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_namena.SelectedIndexChanged
        If cmb_namena.SelectedIndex < 0 Then Exit Sub

		tip_elementa = CType(cmb_namena.SelectedItem, UredjeniPar).Drugi

		PopuniLevuListu()
		
		'popunjavanje gridflexa sa dodatnim profilima
		popuniGrid()
	End Sub

    ''' <summary>
    ''' Switches the grid between the current kind and all kinds, leaving the available list
    ''' untouched.
    ''' </summary>
    Private Sub chk_svi_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_svi.CheckedChanged
        svi_zajedno = chk_svi.Checked

        popuniGrid()
    End Sub


End Class
