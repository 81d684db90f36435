' Lets the user attach GL_PROF rows (or KITLAJSNA rows when _zaProfile is False) to a TEZ_GRUPE
' entry chosen within one GRP_PROF, with attached rows in lst_pridruzeni and unattached ones in
' lst_slobodni. Control runs as a chain: Load fills cmb_grp_prof, choosing a group fills cmb_tg,
' and choosing an entry there sets id_tg and rebuilds both lists through PopuniListe. Moving rows
' right replaces each row's link in TEZ_GRUPE_PROF or TEZ_GRUPE_KITLAJSNE and recomputes color
' prices as SPEC_TEZ times CENA_KG. Moving rows left deletes the links. All queries share one
' recordset and one command, so every Open is closed before the next query runs.
Imports ADODB

Public Class tez_grupe_prof
  Inherits LocalizedForm

    ''' <summary>
    ''' GRP_PROF id used as a filter in every query. It is set by the second constructor and
    ''' replaced whenever cmb_grp_prof changes.
    ''' </summary>
    Private id_grp_prof As Integer

    ''' <summary>
    ''' TEZ_GRUPE id of the cmb_tg selection. It stays 0 until an entry is selected.
    ''' </summary>
    Private id_tg As Integer

    ''' <summary>
    ''' Single recordset reused by every query in the form. ADO raises an error when Open is called
    ''' on an already open recordset, so each Open is paired with a Close.
    ''' </summary>
    Private opmSet As New RecordSet

    ''' <summary>
    ''' Command reused for every DELETE, INSERT and UPDATE. Its connection is set again before each
    ''' batch of statements.
    ''' </summary>
    Private komanda As New Command

    ''' <summary>
    ''' Holds "SVE", "PROFILI" or "ROLETNE", as set by the radio handlers. Only the profile branch
    ''' of PopuniListe reads it.
    ''' </summary>
    Private cekirano As String = "SVE"

    Private strSQL As String

    ''' <summary>
    ''' True selects the GL_PROF, TEZ_GRUPE_PROF and BOJE_PROF_OJ tables. False selects KITLAJSNA,
    ''' TEZ_GRUPE_KITLAJSNE and BOJE_KITLAJSNA.
    ''' </summary>
    Private _zaProfile As Boolean = True

    ''' <summary>
    ''' When False, the Load handler returns at once, so no localization, registration, combo
    ''' filling or list columns happen.
    ''' </summary>
    Private loadForm As Boolean = True

    ''' <summary>
    ''' Leaves id_grp_prof at 0 and _zaProfile at True.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.loadForm = loadForm

    End Sub

    ''' <summary>
    ''' Sets the group to pre-select in cmb_grp_prof and which table set the form edits. loadForm
    ''' keeps its default of True.
    ''' </summary>
    Public Sub New(ByVal id_grp_prof As Integer, ByVal zaProfile As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.id_grp_prof = id_grp_prof
        _zaProfile = zaProfile

    End Sub


    ''' <summary>
    ''' Fills cmb_grp_prof from GRP_PROF, storing each name with its id in Drugi. It then selects
    ''' the entry whose id equals id_grp_prof.
    ''' </summary>
    Private Sub PopuniKomboGrupaProfila()

      strSQL = "SELECT ID_GRP_PROF AS ID, IME_GRP_PROF AS NAZIV FROM GRP_PROF "
      opmSet.Open(strSQL, MainFrame.DefInstance.conn)
      With opmSet
        If Not .BOF And Not .EOF Then
          .MoveFirst()
          Do
            cmb_grp_prof.Items.Add(New UredjeniPar(.Fields("NAZIV").Value, Integer.Parse(.Fields("ID").Value)))
            .MoveNext()
          Loop While Not .EOF
        End If
      End With
      opmSet.Close()

      ' Selecting an item raises SelectedIndexChanged, which cascades into filling cmb_tg and the
      ' lists. If no id matches, for example 0 from the first constructor, nothing is selected and
      ' cmb_tg stays empty.
      For Each par As UredjeniPar In cmb_grp_prof.Items
        If par.Drugi = id_grp_prof Then
          cmb_grp_prof.SelectedItem = par
          Exit For
        End If
      Next

    End Sub


    ''' <summary>
    ''' Rebuilds cmb_tg with the TEZ_GRUPE rows of the current group. Setting SelectedIndex to 0
    ''' triggers cmb_tg_SelectedIndexChanged, which runs PopuniListe. An empty result leaves the
    ''' lists as they were.
    ''' </summary>
    Private Sub PopuniKomboTezinskihGrupa()

      cmb_tg.Items.Clear()
      strSQL = "SELECT * FROM TEZ_GRUPE WHERE ID_GRP_PROF = " & id_grp_prof
      opmSet.Open(strSQL, MainFrame.DefInstance.conn)
      With opmSet
        If Not .BOF And Not .EOF Then
          .MoveFirst()
          Do
            cmb_tg.Items.Add(New UredjeniPar(.Fields("NAZIV").Value, Integer.Parse(.Fields("ID_TG").Value)))
            .MoveNext()
          Loop While Not .EOF
        End If
      End With
      opmSet.Close()
      If cmb_tg.Items.Count > 0 Then
        cmb_tg.SelectedIndex = 0
      End If

    End Sub

    ''' <summary>
    ''' Rebuilds both lists for the current id_tg and id_grp_prof. Each list item carries the id in
    ''' column 0 (the zero-width column), the code in column 1 and the name in column 2. The buttons
    ''' read the id back from SubItems(0).
    ''' </summary>
    Private Sub PopuniListe()

      If _zaProfile Then
        Dim ID_GL_PROF As Integer
        Dim br_clanova As Integer
        Dim br_uslova As Integer
        Dim item As ListViewItem
        Dim podaci() As String
        Dim strTipoviProfila As String

        ' Stays 0, so every "ID_GL_PROF <>" condition below only drops a row whose id is 0.
        ID_GL_PROF = 0

        Me.btn_nadesno.Enabled = False
        Me.btn_nalevo.Enabled = False
        Me.lst_pridruzeni.Items.Clear()
        Me.lst_slobodni.Items.Clear()

        ' Type ids that are never offered in lst_slobodni: four values looked up by key plus a
        ' literal. The attached list does not apply this exclusion.
        strTipoviProfila = "( " & VratiTipProfilaLong("V_KUTIJA") & ", " & _
                                  VratiTipProfilaLong("V_PODELA") & ", " & _
                                  VratiTipProfilaLong("V_OKLAGIJA") & ", " & _
                                  VratiTipProfilaLong("V_PROFIL") & ", " & _
                                  "2147483647 )"

		' br_clanova counts the group's rows linked to id_tg, and br_uslova counts its links to
		' other TEZ_GRUPE entries. Together they choose the free-list query below.
		br_clanova = 0
		strSQL = "SELECT GL_PROF.ID_GL_PROF, GL_PROF.IME_GL_PROF, GL_PROF.SIFRA_GL_PROF "
		strSQL = strSQL + "FROM GL_PROF INNER JOIN TEZ_GRUPE_PROF ON GL_PROF.ID_GL_PROF = TEZ_GRUPE_PROF.ID_GL_PROF "
        strSQL = strSQL + "WHERE TEZ_GRUPE_PROF.ID_TG= " & id_tg
        strSQL = strSQL + " AND GL_PROF.ID_GRP_PROF= " & id_grp_prof
        strSQL = strSQL + " AND GL_PROF.ID_GL_PROF <> " & ID_GL_PROF
        ' PROFILI keeps types below V_KUTIJA. ROLETNE keeps types from LAMELICA upward except
        ' V_OKLAGIJA and the literal value. SVE adds no filter. The same filter is repeated for
        ' the free list.
        Select Case cekirano
          Case "PROFILI"

            strSQL += " AND ID_TIP_PROF < " & VratiTipProfilaLong("V_KUTIJA")

          Case "ROLETNE"

            strSQL += " AND ID_TIP_PROF >= " & VratiTipProfilaLong("LAMELICA")
            strSQL += " AND ID_TIP_PROF NOT IN (" & VratiTipProfilaLong("V_OKLAGIJA") & ",1073741824)"

        End Select
        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
        With opmSet
          If Not .BOF And Not .EOF Then
            .MoveFirst()
            Do
              ReDim podaci(3)
              podaci(0) = .Fields("ID_GL_PROF").Value
              podaci(1) = .Fields("SIFRA_GL_PROF").Value
              podaci(2) = .Fields("IME_GL_PROF").Value
              item = New ListViewItem(podaci)
              Me.lst_pridruzeni.Items.Add(item)
              br_clanova += 1
              .MoveNext()
            Loop While Not .EOF
          End If
        End With
        opmSet.Close()
        br_uslova = 0
        strSQL = "SELECT GL_PROF.ID_GL_PROF " + _
          "FROM GL_PROF INNER JOIN TEZ_GRUPE_PROF ON GL_PROF.ID_GL_PROF = TEZ_GRUPE_PROF.ID_GL_PROF " + _
          "WHERE TEZ_GRUPE_PROF.ID_TG <> " & id_tg & _
          " AND GL_PROF.ID_GRP_PROF= " & id_grp_prof & _
          " AND GL_PROF.ID_GL_PROF <> " & ID_GL_PROF
        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
        With opmSet
          If Not .BOF And Not .EOF Then
            .MoveFirst()
            Do
              br_uslova += 1
              .MoveNext()
            Loop While Not .EOF
          End If
        End With
        opmSet.Close()

        ' Both counts positive: exclude rows linked to any TEZ_GRUPE of this group. Only members:
        ' exclude rows linked to id_tg. Only other links: exclude rows linked to any other entry.
        ' Neither: show the whole group. Example: group 5 has profiles 1, 2 and 3, with 1 linked
        ' to entry 10 and 2 to entry 11. With id_tg 10 both counts are 1, so 1 and 2 are excluded
        ' and only 3 is free.
        If br_clanova > 0 Then
          If br_uslova > 0 Then
            strSQL = "SELECT ID_GL_PROF, IME_GL_PROF, SIFRA_GL_PROF " + _
              "FROM GL_PROF WHERE ID_GL_PROF NOT IN ( " + _
              "SELECT DISTINCT TEZ_GRUPE_PROF.ID_GL_PROF  " + _
              "FROM TEZ_GRUPE INNER JOIN TEZ_GRUPE_PROF ON TEZ_GRUPE.ID_TG = TEZ_GRUPE_PROF.ID_TG " + _
              "WHERE TEZ_GRUPE.ID_GRP_PROF = " & id_grp_prof & " ) " + _
              "AND ID_GRP_PROF = " & id_grp_prof & _
              " AND ID_GL_PROF <> " & ID_GL_PROF
          Else
            strSQL = "SELECT ID_GL_PROF, IME_GL_PROF, SIFRA_GL_PROF " + _
              "FROM GL_PROF WHERE ID_GL_PROF NOT IN ( " + _
              "SELECT DISTINCT ID_GL_PROF  " + _
              "FROM TEZ_GRUPE_PROF " + _
              "WHERE ID_TG = " & id_tg & _
              " ) AND ID_GRP_PROF = " & id_grp_prof & _
              " AND ID_GL_PROF <> " & ID_GL_PROF
          End If
        ElseIf br_uslova > 0 Then
          strSQL = "SELECT ID_GL_PROF, IME_GL_PROF, SIFRA_GL_PROF " + _
            "FROM GL_PROF WHERE ID_GL_PROF NOT IN ( " + _
            "SELECT DISTINCT ID_GL_PROF  " + _
            "FROM TEZ_GRUPE_PROF " + _
            "WHERE ID_TG <> " & id_tg & _
            " ) AND ID_GRP_PROF = " & id_grp_prof & _
            " AND ID_GL_PROF <> " & ID_GL_PROF
        Else
          strSQL = "SELECT ID_GL_PROF, IME_GL_PROF, SIFRA_GL_PROF "
          strSQL = strSQL + "FROM GL_PROF WHERE ID_GRP_PROF = " & id_grp_prof
          strSQL = strSQL + " AND ID_GL_PROF <> " & ID_GL_PROF
        End If

		strSQL = strSQL + " AND ID_TIP_PROF NOT IN " & strTipoviProfila

        Select Case cekirano
          Case "PROFILI"

            strSQL += " AND ID_TIP_PROF < " & VratiTipProfilaLong("V_KUTIJA")

          Case "ROLETNE"

            strSQL += " AND ID_TIP_PROF >= " & VratiTipProfilaLong("LAMELICA")
            strSQL += " AND ID_TIP_PROF NOT IN (" & VratiTipProfilaLong("V_OKLAGIJA") & ",1073741824)"

        End Select

        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
        With opmSet
          If Not .BOF And Not .EOF Then
            .MoveFirst()
            Do
              ReDim podaci(3)
              podaci(0) = .Fields("ID_GL_PROF").Value
              podaci(1) = .Fields("SIFRA_GL_PROF").Value
              podaci(2) = .Fields("IME_GL_PROF").Value
              item = New ListViewItem(podaci)
              Me.lst_slobodni.Items.Add(item)
              .MoveNext()
            Loop While Not .EOF
          End If
        End With
        opmSet.Close()

      Else

        ' Same four-case scheme for KITLAJSNA. This branch has no code column (left empty), no
        ' type filters and no id exclusion.
        Dim br_clanova As Integer
        Dim br_uslova As Integer
        Dim item As ListViewItem
        Dim podaci() As String

        Me.btn_nadesno.Enabled = False
        Me.btn_nalevo.Enabled = False
        Me.lst_pridruzeni.Items.Clear()
        Me.lst_slobodni.Items.Clear()

        br_clanova = 0
        strSQL = "SELECT KITLAJSNA.ID_KITLAJSNE, KITLAJSNA.NAZIV_KITLAJSNE "
        strSQL = strSQL + "FROM KITLAJSNA INNER JOIN TEZ_GRUPE_KITLAJSNE ON KITLAJSNA.ID_KITLAJSNE = TEZ_GRUPE_KITLAJSNE.ID_KITLAJSNE "
        strSQL = strSQL + "WHERE TEZ_GRUPE_KITLAJSNE.ID_TG= " & id_tg
        strSQL = strSQL + " AND KITLAJSNA.ID_GRP_PROF= " & id_grp_prof
        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
        With opmSet
          If Not .BOF And Not .EOF Then
            .MoveFirst()
            Do
              ReDim podaci(3)
              podaci(0) = .Fields("ID_KITLAJSNE").Value
              podaci(1) = String.Empty
              podaci(2) = .Fields("NAZIV_KITLAJSNE").Value
              item = New ListViewItem(podaci)
              Me.lst_pridruzeni.Items.Add(item)
              br_clanova += 1
              .MoveNext()
            Loop While Not .EOF
          End If
        End With
        opmSet.Close()
        br_uslova = 0
        strSQL = "SELECT KITLAJSNA.ID_KITLAJSNE, KITLAJSNA.NAZIV_KITLAJSNE "
        strSQL = strSQL + "FROM KITLAJSNA INNER JOIN TEZ_GRUPE_KITLAJSNE ON KITLAJSNA.ID_KITLAJSNE = TEZ_GRUPE_KITLAJSNE.ID_KITLAJSNE "
        strSQL = strSQL + "WHERE TEZ_GRUPE_KITLAJSNE.ID_TG <> " & id_tg
        strSQL = strSQL + " AND KITLAJSNA.ID_GRP_PROF= " & id_grp_prof
        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
        With opmSet
          If Not .BOF And Not .EOF Then
            .MoveFirst()
            Do
              br_uslova += 1
              .MoveNext()
            Loop While Not .EOF
          End If
        End With
        opmSet.Close()

        If br_clanova > 0 Then
          If br_uslova > 0 Then
            strSQL = "SELECT ID_KITLAJSNE, NAZIV_KITLAJSNE " + _
              "FROM KITLAJSNA WHERE ID_KITLAJSNE NOT IN ( " + _
              "SELECT DISTINCT TEZ_GRUPE_KITLAJSNE.ID_KITLAJSNE  " + _
              "FROM TEZ_GRUPE INNER JOIN TEZ_GRUPE_KITLAJSNE ON TEZ_GRUPE.ID_TG = TEZ_GRUPE_KITLAJSNE.ID_TG " + _
              "WHERE TEZ_GRUPE.ID_GRP_PROF = " & id_grp_prof & " ) " + _
              "AND ID_GRP_PROF = " & id_grp_prof
          Else
            strSQL = "SELECT ID_KITLAJSNE, NAZIV_KITLAJSNE " + _
              "FROM KITLAJSNA WHERE ID_KITLAJSNE NOT IN ( " + _
              "SELECT DISTINCT ID_KITLAJSNE " + _
              "FROM TEZ_GRUPE_KITLAJSNE " + _
              "WHERE ID_TG = " & id_tg & _
              " ) AND ID_GRP_PROF = " & id_grp_prof
          End If
        ElseIf br_uslova > 0 Then
          strSQL = "SELECT ID_KITLAJSNE, NAZIV_KITLAJSNE " + _
            "FROM KITLAJSNA WHERE ID_KITLAJSNE NOT IN ( " + _
            "SELECT DISTINCT ID_KITLAJSNE  " + _
            "FROM TEZ_GRUPE_KITLAJSNE " + _
            "WHERE ID_TG <> " & id_tg & _
            " ) AND ID_GRP_PROF = " & id_grp_prof
        Else
          strSQL = "SELECT ID_KITLAJSNE, NAZIV_KITLAJSNE "
          strSQL = strSQL + "FROM KITLAJSNA WHERE ID_GRP_PROF = " & id_grp_prof
        End If

        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
        With opmSet
          If Not .BOF And Not .EOF Then
            .MoveFirst()
            Do
              ReDim podaci(3)
              podaci(0) = .Fields("ID_KITLAJSNE").Value
              podaci(1) = String.Empty
              podaci(2) = .Fields("NAZIV_KITLAJSNE").Value
              item = New ListViewItem(podaci)
              Me.lst_slobodni.Items.Add(item)
              .MoveNext()
            Loop While Not .EOF
          End If
        End With
        opmSet.Close()

      End If

    End Sub


    ''' <summary>
    ''' Sets up the form in order: localization, registration in VB7Forms.Forms, radio state,
    ''' combos, then list columns.
    ''' </summary>
    Private Sub tez_grupe_prof_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

      If Not loadForm Then
        Return
      Else
        ApplyLocalization(0)
      End If

      MainFrame.VB7Forms.Forms.Add(Me)

      ' If this changes the checked state, rd_svi_CheckedChanged runs PopuniListe here, before the
      ' combos are filled, with id_tg still 0.
      Me.rd_svi.Checked = True

      ' The radio filters only affect the profile queries, so they are hidden in KITLAJSNA mode.
      Me.rd_svi.Visible = _zaProfile
      Me.rd_profili.Visible = _zaProfile
      Me.rd_roletne.Visible = _zaProfile

      PopuniKomboGrupaProfila()


      ' The zero-width first column holds the row id, which the move buttons read.
      Me.lst_pridruzeni.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
      Me.lst_pridruzeni.Columns.Add(Prevedi(245), 120, HorizontalAlignment.Left)
      Me.lst_pridruzeni.Columns.Add(Prevedi(244), 130, HorizontalAlignment.Left)

      Me.lst_slobodni.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
      Me.lst_slobodni.Columns.Add(Prevedi(245), 120, HorizontalAlignment.Left)
      Me.lst_slobodni.Columns.Add(Prevedi(244), 130, HorizontalAlignment.Left)

    End Sub

    ''' <summary>
    ''' Removes this form from VB7Forms.Forms before the scan, so only other forms are checked. The
    ''' first cene_profila or cene_kitlajsni found is refreshed so it shows prices changed here.
    ''' </summary>
    Private Sub btn_zatvori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_zatvori.Click

      MainFrame.VB7Forms.Forms.Remove(Me)

      For Each Forma As Form In MainFrame.VB7Forms.Forms

        If TypeOf Forma Is cene_profila Then
          CType(Forma, cene_profila).PopuniListu()
          Exit For
        ElseIf TypeOf Forma Is cene_kitlajsni Then
          CType(Forma, cene_kitlajsni).PopuniListu()
          Exit For
        End If

      Next

      Me.Close()

    End Sub

    ''' <summary>
    ''' A negative index (no selection) is ignored. Otherwise the group id is taken from Drugi and
    ''' cmb_tg is refilled for it.
    ''' </summary>
    Private Sub cmb_grp_prof_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged

      If cmb_grp_prof.SelectedIndex < 0 Then Return

      id_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

      PopuniKomboTezinskihGrupa()

    End Sub

    ''' <summary>
    ''' Stores the chosen TEZ_GRUPE id and rebuilds both lists for it.
    ''' </summary>
    Private Sub cmb_tg_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_tg.SelectedIndexChanged

      If cmb_tg.SelectedIndex < 0 Then Return

      id_tg = CType(cmb_tg.SelectedItem, UredjeniPar).Drugi

      PopuniListe()

    End Sub

    ''' <summary>
    ''' A selection in the free list enables only the move-right button. An empty selection enables
    ''' move-left instead.
    ''' </summary>
    Private Sub lst_slobodni_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_slobodni.SelectedIndexChanged

      If Me.lst_slobodni.SelectedItems.Count > 0 Then
        Me.btn_nadesno.Enabled = True
        Me.btn_nalevo.Enabled = False
      Else
        Me.btn_nadesno.Enabled = False
        Me.btn_nalevo.Enabled = True
      End If


    End Sub

    ''' <summary>
    ''' Mirror of the free-list handler: a selection enables only move-left, and no selection
    ''' enables move-right.
    ''' </summary>
    Private Sub lst_pridruzeni_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_pridruzeni.SelectedIndexChanged

      If Me.lst_pridruzeni.SelectedItems.Count > 0 Then
        Me.btn_nadesno.Enabled = False
        Me.btn_nalevo.Enabled = True
      Else
        Me.btn_nadesno.Enabled = True
        Me.btn_nalevo.Enabled = False
      End If

    End Sub

    ''' <summary>
    ''' For each selected free row: delete its existing links, insert a link to id_tg, then
    ''' recompute its color prices. Nothing is done when cmb_tg has no selection.
    ''' </summary>
    Private Sub btn_nadesno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_nadesno.Click

      Dim CW As New CWaitCursor()

      Dim item As ListViewItem
      Dim id_dimne_grupe As Integer

      If Me.cmb_tg.Items.Count = 0 Or Me.cmb_tg.SelectedIndex < 0 Then Return

      CW.SetCursor(Nothing)

      For Each item In Me.lst_slobodni.SelectedItems

        If Me._zaProfile Then
          id_dimne_grupe = Integer.Parse(item.SubItems(0).Text)

          ' Deleting first means a row keeps at most one link in this table after the insert. The
          ' positional VALUES list relies on the row id being the first column and the TEZ_GRUPE
          ' id the second.
          strSQL = "DELETE * FROM TEZ_GRUPE_PROF WHERE ID_GL_PROF = " & id_dimne_grupe
          komanda.let_ActiveConnection(MainFrame.DefInstance.conn)
          komanda.CommandText = strSQL
          komanda.Execute()

          strSQL = "INSERT INTO TEZ_GRUPE_PROF " + _
            "VALUES ( " & id_dimne_grupe
          strSQL = strSQL + ", " & Me.id_tg & ")"
          komanda.CommandText = strSQL
          komanda.Execute()

          'promena cene boje
          Dim arrlst As New  ArrayList
          ' Joins through the new link to TEZ_GRUPE_BOJE, giving one row per color priced for
          ' id_tg. For example, SPEC_TEZ 1.2 and CENA_KG 5 give NOVA_CENA 6. Colors without a
          ' TEZ_GRUPE_BOJE row keep their old CENA.
          strSQL = "SELECT GL_PROF.ID_GL_PROF, TEZ_GRUPE_BOJE.ID_BOJE, " + _
            "[GL_PROF].[SPEC_TEZ]*[TEZ_GRUPE_BOJE].[CENA_KG] AS NOVA_CENA "
          strSQL += "FROM TEZ_GRUPE_BOJE INNER JOIN (GL_PROF INNER JOIN TEZ_GRUPE_PROF ON GL_PROF.ID_GL_PROF = "
          strSQL += "TEZ_GRUPE_PROF.ID_GL_PROF) ON TEZ_GRUPE_BOJE.ID_TG = TEZ_GRUPE_PROF.ID_TG "
          strSQL = strSQL + "WHERE GL_PROF.ID_GL_PROF = " & id_dimne_grupe
          opmSet.Open(strSQL, MainFrame.DefInstance.conn)
          With opmSet
            If Not .BOF And Not .EOF Then
              .MoveFirst()
              Do
                arrlst.Add(New UredjeniPar(.Fields("NOVA_CENA").Value, CType(.Fields("ID_BOJE").Value, Integer)))
                .MoveNext()
              Loop While Not .EOF
            End If
          End With
          opmSet.Close()
          ' Results are collected first so the shared recordset is closed before any UPDATE runs.
          ' The price is parsed with the current culture and written with InvariantCulture, so the
          ' SQL always uses a dot decimal, e.g. "6,5" becomes 6.5. An UPDATE with no matching
          ' BOJE_PROF_OJ row changes nothing.
          For Each par As UredjeniPar In arrlst
            strSQL = "UPDATE BOJE_PROF_OJ SET CENA = " & Double.Parse(par.Prvi).ToString(System.Globalization.CultureInfo.InvariantCulture)
            strSQL = strSQL + " WHERE ID_GL_PROF = " & id_dimne_grupe
            strSQL = strSQL + " AND ID_BOJE = " & par.Drugi
            komanda.let_ActiveConnection(MainFrame.DefInstance.conn)
            komanda.CommandText = strSQL
            komanda.Execute()
          Next
        Else
          ' Same steps as the profile branch, against the KITLAJSNA tables and BOJE_KITLAJSNA.
          id_dimne_grupe = Integer.Parse(item.SubItems(0).Text)

          strSQL = "DELETE * FROM TEZ_GRUPE_KITLAJSNE WHERE ID_KITLAJSNE = " & id_dimne_grupe
          komanda.let_ActiveConnection(MainFrame.DefInstance.conn)
          komanda.CommandText = strSQL
          komanda.Execute()

          strSQL = "INSERT INTO TEZ_GRUPE_KITLAJSNE " + _
            "VALUES ( " & id_dimne_grupe
          strSQL = strSQL + ", " & Me.id_tg & ")"
          komanda.CommandText = strSQL
          komanda.Execute()

          'promena cene boje
          Dim arrlst As New  ArrayList
          strSQL = "SELECT KITLAJSNA.ID_KITLAJSNE, TEZ_GRUPE_BOJE.ID_BOJE, " + _
            "[KITLAJSNA].[SPEC_TEZ]*[TEZ_GRUPE_BOJE].[CENA_KG] AS NOVA_CENA "
          strSQL += "FROM TEZ_GRUPE_BOJE INNER JOIN (KITLAJSNA INNER JOIN TEZ_GRUPE_KITLAJSNE ON KITLAJSNA.ID_KITLAJSNE = "
          strSQL += "TEZ_GRUPE_KITLAJSNE.ID_KITLAJSNE) ON TEZ_GRUPE_BOJE.ID_TG = TEZ_GRUPE_KITLAJSNE.ID_TG "
          strSQL = strSQL + "WHERE KITLAJSNA.ID_KITLAJSNE = " & id_dimne_grupe
          opmSet.Open(strSQL, MainFrame.DefInstance.conn)
          With opmSet
            If Not .BOF And Not .EOF Then
              .MoveFirst()
              Do
                arrlst.Add(New UredjeniPar(.Fields("NOVA_CENA").Value, CType(.Fields("ID_BOJE").Value, Integer)))
                .MoveNext()
              Loop While Not .EOF
            End If
          End With
          opmSet.Close()
          For Each par As UredjeniPar In arrlst
            strSQL = "UPDATE BOJE_KITLAJSNA SET CENA = " & Double.Parse(par.Prvi).ToString(System.Globalization.CultureInfo.InvariantCulture)
            strSQL = strSQL + " WHERE ID_KITLAJSNE = " & id_dimne_grupe
            strSQL = strSQL + " AND ID_BOJE = " & par.Drugi
            komanda.let_ActiveConnection(MainFrame.DefInstance.conn)
            komanda.CommandText = strSQL
            komanda.Execute()
          Next
        End If
      Next

      PopuniListe()

    End Sub

    ''' <summary>
    ''' Deletes every link of each selected attached row, not only the link to id_tg. Prices are
    ''' left unchanged, and the lists are rebuilt afterwards.
    ''' </summary>
    Private Sub btn_nalevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_nalevo.Click

      Dim id_dimne_grupe As Integer
      Dim item As ListViewItem

      For Each item In Me.lst_pridruzeni.SelectedItems

        id_dimne_grupe = Integer.Parse(item.SubItems(0).Text)
        If Me._zaProfile Then
          strSQL = "DELETE * FROM TEZ_GRUPE_PROF WHERE ID_GL_PROF = " & id_dimne_grupe
          komanda.let_ActiveConnection(MainFrame.DefInstance.conn)
          komanda.CommandText = strSQL
          komanda.Execute()
        Else
          strSQL = "DELETE * FROM TEZ_GRUPE_KITLAJSNE WHERE ID_KITLAJSNE = " & id_dimne_grupe
          komanda.let_ActiveConnection(MainFrame.DefInstance.conn)
          komanda.CommandText = strSQL
          komanda.Execute()
        End If

      Next

      PopuniListe()

    End Sub

    ''' <summary>
    ''' Each header click flips the sort order. A new comparer is then installed for the clicked
    ''' column.
    ''' </summary>
    Private Sub lst_slobodni_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lst_slobodni.ColumnClick

      If lst_slobodni.Sorting = SortOrder.Ascending Then
        lst_slobodni.Sorting = SortOrder.Descending
      Else
        lst_slobodni.Sorting = SortOrder.Ascending
      End If

      lst_slobodni.ListViewItemSorter = New ListViewItemComparer(e.Column, lst_slobodni.Sorting)

    End Sub

    Private Sub lst_pridruzeni_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lst_pridruzeni.ColumnClick

      If lst_pridruzeni.Sorting = SortOrder.Ascending Then
        lst_pridruzeni.Sorting = SortOrder.Descending
      Else
        lst_pridruzeni.Sorting = SortOrder.Ascending
      End If

      lst_pridruzeni.ListViewItemSorter = New ListViewItemComparer(e.Column, lst_pridruzeni.Sorting)

    End Sub

    ''' <summary>
    ''' Each radio handler stores its filter name and rebuilds the lists immediately.
    ''' </summary>
    Private Sub rd_svi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rd_svi.CheckedChanged

      cekirano = "SVE"

      PopuniListe()

    End Sub

    Private Sub rd_profili_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rd_profili.CheckedChanged

      cekirano = "PROFILI"

      PopuniListe()

    End Sub

    Private Sub rd_roletne_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rd_roletne.CheckedChanged

      cekirano = "ROLETNE"

      PopuniListe()

    End Sub

End Class
