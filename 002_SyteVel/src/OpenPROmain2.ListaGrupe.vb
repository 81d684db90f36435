Imports OpenPRO.Data
Imports System.Drawing.Printing
Imports System.Printing
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.ComponentModel

Partial Public Class OpenPROmain2
    Inherits LocalizedForm

#Region "Combobox"
    ''' <summary>
    ''' Rebuilds the element grid for the group picked in cmb_grp_prof. The columns, the row list,
    ''' button visibility and captions all depend on izabrano. Afterwards the item selected before
    ''' is selected again if its ID is in the new list.
    ''' </summary>
    Private Sub cmb_grp_prof_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged
        ' -1 means no group is chosen, for example while the combo is cleared or refilled. There
        ' is no group ID to read, so the current list is kept.
        If cmb_grp_prof.SelectedIndex < 0 Then Exit Sub

        ' The old selection has to be read before _elementi.Clear. The grid row index only has
        ' meaning as an index into _elementi, and after the clear it points at nothing.
        Dim selectedBeforeItem As DbItem = Nothing

        ' SelectedRows(0) is the only selected row remembered, so with a multi-row selection the
        ' others are not restored. With no selection, selectedBeforeItem stays Nothing and the
        ' reselect step after the Select Case is skipped entirely.
        If DataGridView_elementi.SelectedRows.Count > 0 Then
            ' Grid rows and _elementi entries correspond one to one by index, which is why the row
            ' index is used directly.
            selectedBeforeItem = _elementi(DataGridView_elementi.SelectedRows(0).Index)
        End If
        ' Cleared in every case, including the cases that load nothing, so those leave an empty
        ' list.
        _elementi.Clear()

        ' Four slots, indexes 0 to 3. The array is reused for every row and every case. A case
        ' that fills fewer slots leaves older values in the rest, so a case may read only the
        ' slots it writes itself.
        Dim str_niz(3) As String
        ' Each case adds its own columns. Without this the previous list's columns would stay and
        ' the new ones would be appended after them.
        DataGridView_elementi.Columns.Clear()
        ' Each case that builds columns uses one of these variables or a local c1. The variable
        ' holds a column only until Columns.Add, so assigning a New column to it afterwards leaves
        ' the columns already in the grid unchanged.
        Dim lv_kol1, lv_kol2, lv_kol5 As DataGridViewTextBoxColumn

        ' All five edit actions start disabled on every reload, and nothing below enables them
        ' again; the cases change only Visible and Text.
        btn_promeni.Enabled = False
        ' These assignments sit before the Try, so the buttons end up disabled even when a query
        ' fails and the method ends in the Catch.
        btn_obrisi.Enabled = False
        btn_boja.Enabled = False
        btn_kopiranje.Enabled = False
        btn_sadrzaj.Enabled = False

        ' Everything from the first query to MasterReset is inside this one Try. An error in any
        ' query, field read or conversion skips every later step of the reload, including the
        ' sort, the row count and the reselect.
        Try
            ' izabrano decides which table is read, and the combo supplies the group. RE_NISTA,
            ' RE_BOJA and RE_SERIJA_PROFILA load nothing: the grid ends with no columns and no
            ' rows, and button visibility stays as it was.
            Select Case izabrano

                ' The Select Case has no Case Else. A value of izabrano that matches no Case below
                ' therefore behaves like this empty case: zero columns, zero rows, the sort and
                ' RowCount still run, and MasterReset is still called.
                Case RADNI_ELEMENT.RE_NISTA


                ' Neither id_radne_grp_prof nor id_radne_grp_ok is assigned here. Both keep
                ' whatever value the last loading case left, and any code that reads them later
                ' sees that older group.
                Case RADNI_ELEMENT.RE_BOJA


                ' The combo's selected value is never read for this case. Only its index is read,
                ' by the check at the top.
                Case RADNI_ELEMENT.RE_SERIJA_PROFILA


                ' The foil list is the only list with three columns. It is also the only list that
                ' uses the four-argument DbItem, with ID, SIFRA, NAZIV and the type text.
                Case RADNI_ELEMENT.RE_FOLIJE
                    ' Every loading case sets all six Visible flags itself, so a switch between
                    ' cases never carries a button's visibility over. The empty cases are the only
                    ' exception.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    ' The group ID is the selected UredjeniPar's Drugi value, kept in
                    ' id_radne_grp_prof, a field that outlives this method. The cast assumes the
                    ' combo holds UredjeniPar items; anything else throws and ends in the Catch
                    ' below.
                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    ' Each caption comes from Deklaracije.Prevedi with a numeric key. Key 244
                    ' heads the column fed from a name field (NAZIV, IME or similar) in every
                    ' list. Key 245 heads the column fed from a SIFRA field wherever a list has
                    ' one.
                    lv_kol1 = New DataGridViewTextBoxColumn
                    lv_kol1.Name = Deklaracije.Prevedi(245)
                    ' Every column added by any case is ReadOnly, so cells cannot be edited in the
                    ' grid itself.
                    lv_kol1.ReadOnly = True
                    ' sirine_kolona_mod4 supplies the three widths of the foil list,
                    ' sirine_kolona_mod2 the two widths of two-column lists, and
                    ' sirine_kolona_mod1 the single width of one-column lists.
                    lv_kol1.Width = sirine_kolona_mod4(0)
                    ' Columns are added in display order: 245, then 244, then 1141. DbItem
                    ' receives SIFRA, NAZIV and the type text in that same order.
                    DataGridView_elementi.Columns.Add(lv_kol1)

                    lv_kol1 = New DataGridViewTextBoxColumn
                    lv_kol1.Name = Deklaracije.Prevedi(244)
                    lv_kol1.ReadOnly = True
                    lv_kol1.Width = sirine_kolona_mod4(1)
                    DataGridView_elementi.Columns.Add(lv_kol1)

                    lv_kol1 = New DataGridViewTextBoxColumn
                    lv_kol1.Name = Deklaracije.Prevedi(1141)
                    lv_kol1.ReadOnly = True
                    lv_kol1.Width = sirine_kolona_mod4(2)
                    DataGridView_elementi.Columns.Add(lv_kol1)

                    ' The query fixes which fields the loop can read by name. Renaming a selected
                    ' column here means changing the matching .Fields call below as well.
                    strSQL = "SELECT ID_FOLIJE, SIFRA, NAZIV, TIP_FOLIJE FROM "
                    ' The group ID is joined into the SQL as text. For a selected item whose Drugi
                    ' is 12, this line yields "FOLIJE WHERE ID_GRP_PROF = 12".
                    strSQL &= "FOLIJE WHERE ID_GRP_PROF = " & id_radne_grp_prof
                    strSQL &= " ORDER BY SIFRA"

                    ' opmSet is one recordset shared by all cases and by the two-step lookups.
                    ' Each Open must be paired with its Close before the next Open, because ADO
                    ' raises an error when an already open recordset is opened again.
                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    ' Every loading case reads its rows in the same pattern. MoveFirst, read the
                    ' fields, add one DbItem, MoveNext, and repeat until EOF turns true after the
                    ' last row.
                    With opmSet
                        ' BOF and EOF are both true only for an empty result. The guard is needed
                        ' because Do ... Loop Until .EOF runs its body once before testing, and
                        ' reading fields on an empty recordset fails.
                        If Not .BOF And Not .EOF Then
                            ' Declared inside the If, so the variable exists only while rows are
                            ' being read.
                            Dim intTip_folije As Integer
                            Dim lv_kol3 As ListViewItem
                            ' MoveFirst puts the cursor on the first row before the first read.
                            ' The loop therefore always starts from the top of the result.
                            .MoveFirst()

                            Do
                                ' Reset for each row, so a failed parse gives 0 rather than the
                                ' previous row's value.
                                intTip_folije = 0
                                ' Any parse failure, including a Null TIP_FOLIJE, is swallowed and
                                ' leaves 0. Zero shows text 1142; every other value, negative
                                ' included, shows text 1143.
                                Try
                                    intTip_folije = Integer.Parse(.Fields("TIP_FOLIJE").Value)
                                Catch
                                End Try

                                ' Each field Value is converted to String when it is stored in a
                                ' slot. A Null in ID_FOLIJE, SIFRA or NAZIV cannot be converted
                                ' that way, so it raises an error and the reload ends in the
                                ' Catch.
                                str_niz(0) = .Fields("ID_FOLIJE").Value
                                str_niz(1) = .Fields("SIFRA").Value
                                str_niz(2) = .Fields("NAZIV").Value
                                ' IIf evaluates both Prevedi calls on every row and keeps only the
                                ' chosen text.
                                str_niz(3) = IIf(intTip_folije = 0, Deklaracije.Prevedi(1142), Deklaracije.Prevedi(1143))
                                lv_kol3 = New ListViewItem(str_niz)


                                ' The ID is passed from the field itself, and the three display
                                ' strings come from slots 1 to 3; slot 0 is not part of the item.
                                _elementi.Add(New DbItem(.Fields("ID_FOLIJE").Value, str_niz(1), str_niz(2), str_niz(3)))

                                ' After the last row, MoveNext leaves the cursor past the end, EOF
                                ' becomes true, and Loop Until ends the loop. No row is read twice
                                ' or skipped.
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With

                    ' This Close comes after the loop for both the empty and the non-empty result.
                    ' The shared recordset is then free for the next reload or a two-step lookup.
                    opmSet.Close()


                ' Colours are only linked to the group here, through GRP_PROF_BOJE, so only the
                ' change button shows; this list has no new or delete.
                Case RADNI_ELEMENT.RE_PRIDRUZIVANJE_BOJE_PROFILI
                    btn_novi.Visible = False
                    ' Only change is shown. New, delete, colour, copy and content stay hidden.
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = False
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    ' The profile group ID is stored in id_radne_grp_prof, as in every
                    ' profile-side case. The hardware cases further down store theirs in
                    ' id_radne_grp_ok instead.
                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    lv_kol1 = New DataGridViewTextBoxColumn
                    lv_kol1.Name = Deklaracije.Prevedi(244)
                    lv_kol1.ReadOnly = True
                    ' sirine_kolona_mod1 is used without an index, unlike the mod2 and mod4
                    ' widths. Every one-column list gets this same single width.
                    lv_kol1.Width = sirine_kolona_mod1
                    DataGridView_elementi.Columns.Add(lv_kol1)

                    ' No ORDER BY; the list is still ordered by the sort after the Select Case.
                    strSQL = "SELECT BOJE.ID_BOJE as ID, BOJE.IME_BOJE as IME "
                    strSQL &= "FROM GRP_PROF_BOJE INNER JOIN BOJE ON GRP_PROF_BOJE.ID_BOJE = BOJE.ID_BOJE "
                    strSQL &= "WHERE GRP_PROF_BOJE.ID_GRP_PROF= " & id_radne_grp_prof

                    ' The result holds only the two aliased columns, ID and IME, and nothing else
                    ' is read.
                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            Dim lv_kol3 As ListViewItem
                            .MoveFirst()

                            Do
                                ' Fields are read by their SQL aliases, ID and IME, not by the
                                ' BOJE column names. The aliases in the query and these names must
                                ' change together.
                                str_niz(0) = .Fields("ID").Value
                                str_niz(1) = .Fields("IME").Value
                                lv_kol3 = New ListViewItem(str_niz)

                                ' The number of strings passed to DbItem matches the number of
                                ' columns this case added: one here, two in the two-column lists,
                                ' three in the foil list.
                                _elementi.Add(New DbItem(.Fields("ID").Value, str_niz(1)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                Case RADNI_ELEMENT.RE_TEZINSKA_GRUPA
                    ' Weight groups offer new, change and delete, and hide colour, copy and
                    ' content.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    ' The Drugi value of the selected pair is the only group identifier used. The
                    ' other part of the pair is not read anywhere in this method.
                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    lv_kol1 = New DataGridViewTextBoxColumn
                    lv_kol1.Name = Deklaracije.Prevedi(244)
                    lv_kol1.ReadOnly = True
                    lv_kol1.Width = sirine_kolona_mod1
                    DataGridView_elementi.Columns.Add(lv_kol1)

                    ' TEZ_GRUPE rows are limited to the chosen group and give ID_TG as the item ID
                    ' and NAZIV as its one display string.
                    strSQL = "SELECT ID_TG, NAZIV FROM TEZ_GRUPE WHERE ID_GRP_PROF = " & id_radne_grp_prof
                    strSQL &= " ORDER BY NAZIV"

                    ' One Open and one Close, with no second lookup. The recordset is free again
                    ' after this case's Close.
                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            Dim lv_kol3 As ListViewItem
                            .MoveFirst()

                            Do
                                str_niz(0) = .Fields("ID_TG").Value
                                str_niz(1) = .Fields("NAZIV").Value
                                lv_kol3 = New ListViewItem(str_niz)

                                _elementi.Add(New DbItem(.Fields("ID_TG").Value, str_niz(1)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                Case RADNI_ELEMENT.RE_IZVODJENJE_PROFILA
                    ' Profile execution variants use the same one-column layout and the same
                    ' button set as the weight groups.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    lv_kol1 = New DataGridViewTextBoxColumn
                    lv_kol1.Name = Deklaracije.Prevedi(244)
                    lv_kol1.ReadOnly = True
                    lv_kol1.Width = sirine_kolona_mod1
                    DataGridView_elementi.Columns.Add(lv_kol1)

                    ' IZVODJENJA supplies ID_IZVODJENJA and NAZIV. The roller-shutter case further
                    ' down reads the same two field names from IZVODJENJA_ROLETNE.
                    strSQL = "SELECT ID_IZVODJENJA, NAZIV FROM IZVODJENJA WHERE ID_GRP_PROF = " & id_radne_grp_prof
                    strSQL &= " ORDER BY NAZIV"

                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            Dim lv_kol3 As ListViewItem
                            .MoveFirst()

                            Do
                                ' Slot 0 takes the ID and slot 1 the name, and only slot 1 reaches
                                ' DbItem as display text.
                                str_niz(0) = .Fields("ID_IZVODJENJA").Value
                                str_niz(1) = .Fields("NAZIV").Value
                                lv_kol3 = New ListViewItem(str_niz)

                                _elementi.Add(New DbItem(.Fields("ID_IZVODJENJA").Value, str_niz(1)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                Case RADNI_ELEMENT.RE_GUMA
                    ' Gaskets have the full new, change and delete set, but no colour, copy or
                    ' content.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    lv_kol1 = New DataGridViewTextBoxColumn
                    lv_kol1.Name = Deklaracije.Prevedi(244)
                    lv_kol1.ReadOnly = True
                    lv_kol1.Width = sirine_kolona_mod1
                    DataGridView_elementi.Columns.Add(lv_kol1)

                    ' The text "WHERE " ends in a space and the next append starts with one. For
                    ' group 7 the full text reads WHERE  ( ID_GRP_PROF = 7 AND NAZIV_GUME <> 'Nema
                    ' gume' ) ORDER BY NAZIV_GUME.
                    strSQL = "SELECT ID_GUME, NAZIV_GUME FROM SIS_GUMA WHERE "
                    strSQL &= " ( ID_GRP_PROF = " & id_radne_grp_prof
                    ' A gasket named exactly 'Nema gume' is never listed. The filter is by name,
                    ' so a row with any other spelling would still show.
                    strSQL &= " AND NAZIV_GUME <> 'Nema gume' ) "
                    strSQL &= "ORDER BY NAZIV_GUME"

                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            Dim lv_kol3 As ListViewItem
                            .MoveFirst()

                            Do
                                ' ID_GUME becomes the item ID and NAZIV_GUME its one display
                                ' string.
                                str_niz(0) = .Fields("ID_GUME").Value
                                str_niz(1) = .Fields("NAZIV_GUME").Value
                                lv_kol3 = New ListViewItem(str_niz)

                                _elementi.Add(New DbItem(.Fields("ID_GUME").Value, str_niz(1)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()


                Case RADNI_ELEMENT.RE_KITLAJSNA
                    ' KITLAJSNA rows use the same one-column layout and buttons as the gasket
                    ' list.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    lv_kol1 = New DataGridViewTextBoxColumn
                    lv_kol1.Name = Deklaracije.Prevedi(244)
                    lv_kol1.ReadOnly = True
                    lv_kol1.Width = sirine_kolona_mod1
                    DataGridView_elementi.Columns.Add(lv_kol1)

                    ' The table is KITLAJSNA, with ID_KITLAJSNE and NAZIV_KITLAJSNE. The
                    ' construction case further down reads SIS_KITLAJSNA instead.
                    strSQL = "SELECT ID_KITLAJSNE, NAZIV_KITLAJSNE FROM KITLAJSNA WHERE ID_GRP_PROF = " & id_radne_grp_prof
                    strSQL &= " ORDER BY NAZIV_KITLAJSNE"

                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            Dim lv_kol3 As ListViewItem
                            .MoveFirst()

                            Do
                                str_niz(0) = .Fields("ID_KITLAJSNE").Value
                                str_niz(1) = .Fields("NAZIV_KITLAJSNE").Value
                                lv_kol3 = New ListViewItem(str_niz)

                                _elementi.Add(New DbItem(.Fields("ID_KITLAJSNE").Value, str_niz(1)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                Case RADNI_ELEMENT.RE_OJACANJE
                    ' Reinforcements need two queries on the shared recordset: first the lowest ID
                    ' of the group, then the list that leaves it out. The first Close must come
                    ' before the second Open.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    lv_kol1 = New DataGridViewTextBoxColumn
                    lv_kol1.Name = Deklaracije.Prevedi(244)
                    lv_kol1.ReadOnly = True
                    lv_kol1.Width = sirine_kolona_mod1
                    DataGridView_elementi.Columns.Add(lv_kol1)

                    ' -1 stays when the group has no OJ_PROF rows at all. The second query then
                    ' excludes ID -1, which leaves every row of the group unless one has that ID.
                    Dim intID_oj_prof As Integer = -1
                    ' This first query only finds the lowest ID_OJ_PROF of the group: ascending
                    ' order, first row taken.
                    strSQL = String.Format("SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = {0} ORDER BY ID_OJ_PROF ASC", id_radne_grp_prof)

                    ' The first query may return several rows, but only the first row is read.
                    ' Close then discards the rest.
                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            ' Integer.Parse runs on the ID of the first row. A Null or non-numeric
                            ' ID raises an error and sends the reload to the Catch before the
                            ' second query runs.
                            intID_oj_prof = Integer.Parse(.Fields("id_oj_prof").Value)
                        End If
                    End With
                    opmSet.Close()

                    ' Lists every OJ_PROF row of the group except the lowest one. Example: IDs 5,
                    ' 8 and 9 give 5 hidden and 8 and 9 listed; a group with only ID 5 shows an
                    ' empty list.
                    strSQL = "SELECT ID_OJ_PROF, NAZIV_OJ FROM OJ_PROF WHERE ID_GRP_PROF = " & id_radne_grp_prof & " AND ID_OJ_PROF <> " & intID_oj_prof

                    ' The second query has no ORDER BY. The sort after the Select Case still
                    ' orders the result.
                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            Dim lv_kol3 As ListViewItem
                            .MoveFirst()

                            Do
                                ' ID_OJ_PROF is the item ID and NAZIV_OJ the display text. The
                                ' excluded lowest ID never reaches _elementi.
                                str_niz(0) = .Fields("ID_OJ_PROF").Value
                                str_niz(1) = .Fields("NAZIV_OJ").Value
                                lv_kol3 = New ListViewItem(str_niz)

                                _elementi.Add(New DbItem(.Fields("ID_OJ_PROF").Value, str_niz(1)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                Case RADNI_ELEMENT.RE_DOD_PROF_PROFILA
                    ' Additional profiles for windows have new, change, delete and copy, but no
                    ' colour or content.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    ' Copy is offered only here, for RE_DOD_PROF_ROLETNI, RE_KONSTRUKCIJA_ROLETNI,
                    ' RE_OKOVI_VRSTE and the sets cases.
                    btn_kopiranje.Visible = True
                    btn_sadrzaj.Visible = False

                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    ' Two-column lists take their widths from sirine_kolona_mod2 indexes 0 and 1,
                    ' in the same order as the columns.
                    lv_kol2 = New DataGridViewTextBoxColumn
                    lv_kol2.Name = Deklaracije.Prevedi(245)
                    lv_kol2.ReadOnly = True
                    lv_kol2.Width = sirine_kolona_mod2(0)
                    DataGridView_elementi.Columns.Add(lv_kol2)

                    lv_kol2 = New DataGridViewTextBoxColumn
                    lv_kol2.Name = Deklaracije.Prevedi(244)
                    lv_kol2.ReadOnly = True
                    lv_kol2.Width = sirine_kolona_mod2(1)
                    DataGridView_elementi.Columns.Add(lv_kol2)

                    ' DOD_PROF rows are limited by group and by NAMENA. Both conditions must hold
                    ' for a row to be listed.
                    strSQL = "SELECT ID_DOD_PROF, SIFRA_DOD_PROF, NAZIV_DOD_PROF FROM "
                    strSQL &= "DOD_PROF WHERE ID_GRP_PROF = " & id_radne_grp_prof
                    ' DOD_PROF holds both lists. NAMENA = 0 is this one, and RE_DOD_PROF_ROLETNI
                    ' reads the same table with NAMENA = 1, so changing either value moves rows
                    ' between the two lists.
                    strSQL &= " AND NAMENA = 0 "
                    strSQL &= " ORDER BY SIFRA_DOD_PROF"
                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Dim lv_kol3 As ListViewItem
                            Do
                                ' SIFRA_DOD_PROF goes in slot 1 and NAZIV_DOD_PROF in slot 2. This
                                ' matches column 245 first and column 244 second.
                                str_niz(0) = .Fields("ID_DOD_PROF").Value
                                str_niz(1) = .Fields("SIFRA_DOD_PROF").Value
                                str_niz(2) = .Fields("NAZIV_DOD_PROF").Value
                                lv_kol3 = New ListViewItem(str_niz)

                                ' The three-argument DbItem carries the ID, the SIFRA value and
                                ' the name, in that order.
                                _elementi.Add(New DbItem(.Fields("ID_DOD_PROF").Value, str_niz(1), str_niz(2)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()


                Case RADNI_ELEMENT.RE_PROFILI_PROFILA, _
                    RADNI_ELEMENT.RE_PROFIL_RAM, _
                    RADNI_ELEMENT.RE_PROFIL_KRILO, _
                    RADNI_ELEMENT.RE_PROFIL_STUB, _
                    RADNI_ELEMENT.RE_PROFIL_LSTUB, _
                    RADNI_ELEMENT.RE_PROFIL_SPOJNICA, _
                    RADNI_ELEMENT.RE_PROFIL_PRODUZETAK, _
                    RADNI_ELEMENT.RE_PROFIL_ADAPTER

                    ' RE_PROFILI_PROFILA is the unfiltered list of the group's profiles and offers
                    ' only delete and the button captioned with text 72. The typed lists also
                    ' offer new and change.
                    If izabrano = RADNI_ELEMENT.RE_PROFILI_PROFILA Then
                        ' The unfiltered list hides new and change, so only delete and the text-72
                        ' button are offered on it.
                        btn_novi.Visible = False
                        btn_promeni.Visible = False
                    Else
                        btn_novi.Visible = True
                        btn_promeni.Visible = True
                    End If
                    btn_obrisi.Visible = True
                    ' btn_boja is shown for this whole group of cases, for the roller-shutter
                    ' profile cases and for RE_OKOVI_VRSTE. In every other loading case it is
                    ' hidden.
                    btn_boja.Visible = True
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    ' The caption is set on every entry to these cases because RE_OKOVI_VRSTE
                    ' gives the same button text 1355. A case that shows btn_boja without setting
                    ' Text would keep whichever caption was set last.
                    btn_boja.Text = Deklaracije.Prevedi(72)

                    ' The group ID is read after the buttons and caption are set but before the
                    ' query is built. The query depends on it, the buttons do not.
                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    ' c1 is a local column variable used only by this case. The same pattern
                    ' repeats with a separate c1 in several other cases.
                    Dim c1 As New DataGridViewTextBoxColumn
                    c1.Name = Deklaracije.Prevedi(245)
                    c1.ReadOnly = True
                    c1.Width = sirine_kolona_mod2(0)
                    DataGridView_elementi.Columns.Add(c1)

                    c1 = New DataGridViewTextBoxColumn
                    c1.Name = Deklaracije.Prevedi(244)
                    c1.ReadOnly = True
                    c1.Width = sirine_kolona_mod2(1)
                    DataGridView_elementi.Columns.Add(c1)

                    ' ID_TIP_PROF is selected only for the per-row filter below. It is never shown
                    ' and never passed to DbItem.
                    strSQL = "SELECT ID_GL_PROF, IME_GL_PROF, SIFRA_GL_PROF, ID_TIP_PROF FROM GL_PROF WHERE "
                    strSQL &= " ID_GRP_PROF = " & id_radne_grp_prof

                    ' Only profile types below the value returned for "V_KUTIJA" are read here.
                    ' The ROLETNI cases read the range above "V_PODELA" instead.
                    Me.strSQL &= " AND ID_TIP_PROF < " & VratiTipProfilaLong("V_KUTIJA")

                    ' The subquery drops rows whose ID_TIP_PROF is 2147483647, which is
                    ' Integer.MaxValue. The PRECKICA and ROLETNI queries exclude the same value
                    ' with <>.
                    Me.strSQL &= " AND ID_GL_PROF NOT IN "

                    ' strSQL and Me.strSQL name the same form field, so all of these appends build
                    ' one string. The subquery repeats the group condition, so only MaxValue rows
                    ' of the same group are removed.
                    strSQL &= "( SELECT ID_GL_PROF FROM GL_PROF WHERE ID_GRP_PROF = " & id_radne_grp_prof
                    strSQL &= " AND ID_TIP_PROF = 2147483647 ) "

                    ' The SQL ordering by SIFRA_GL_PROF is replaced by the Data_1 sort after the
                    ' Select Case.
                    strSQL &= "ORDER BY SIFRA_GL_PROF"

                    ' The query already limits the rows by group, by type range and by the
                    ' MaxValue exclusion. The loop below then narrows them further by profile
                    ' type.
                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)

                    With opmSet
                        If Not .BOF And Not .EOF Then
                            Dim c2 As ListViewItem
                            ' fProvera is the accept flag for the current row. Only rows that end
                            ' with it True are added to _elementi.
                            Dim fProvera As Boolean

                            .MoveFirst()

                            Do
                                ' The flag is reset for every row. Without the reset, one accepted
                                ' row would let every later row through.
                                fProvera = False
                                ' The type filter runs per row in code, after the query. Each
                                ' subcase accepts only rows for which ProveriTipProfila returns
                                ' True with its fixed second argument; RE_PROFILI_PROFILA accepts
                                ' every row.
                                Select Case izabrano
                                    ' This branch calls neither ProveriTipProfila nor
                                    ' Integer.Parse. A Null ID_TIP_PROF therefore cannot break the
                                    ' unfiltered list, although it would break any typed list.
                                    Case RADNI_ELEMENT.RE_PROFILI_PROFILA
                                        fProvera = True
                                    Case RADNI_ELEMENT.RE_PROFIL_RAM
                                        ' Integer.Parse on ID_TIP_PROF throws if the field is Null
                                        ' or not numeric, and that sends the whole list into the
                                        ' Catch.
                                        If ProveriTipProfila(Integer.Parse(.Fields("ID_TIP_PROF").Value), TipProfila.ram) Then
                                            fProvera = True
                                        End If
                                    Case RADNI_ELEMENT.RE_PROFIL_KRILO
                                        ' Each typed branch differs only in the TipProfila value
                                        ' passed as the second argument. Adding a new profile type
                                        ' means a new Case here and in the outer Case list.
                                        If ProveriTipProfila(Integer.Parse(.Fields("ID_TIP_PROF").Value), TipProfila.krilo) Then
                                            fProvera = True
                                        End If
                                    Case RADNI_ELEMENT.RE_PROFIL_STUB
                                        If ProveriTipProfila(Integer.Parse(.Fields("ID_TIP_PROF").Value), TipProfila.stub) Then
                                            fProvera = True
                                        End If
                                    Case RADNI_ELEMENT.RE_PROFIL_LSTUB
                                        If ProveriTipProfila(Integer.Parse(.Fields("ID_TIP_PROF").Value), TipProfila.lstub) Then
                                            fProvera = True
                                        End If
                                    Case RADNI_ELEMENT.RE_PROFIL_SPOJNICA
                                        If ProveriTipProfila(Integer.Parse(.Fields("ID_TIP_PROF").Value), TipProfila.spojnica) Then
                                            fProvera = True
                                        End If
                                    Case RADNI_ELEMENT.RE_PROFIL_PRODUZETAK
                                        If ProveriTipProfila(Integer.Parse(.Fields("ID_TIP_PROF").Value), TipProfila.produzetak) Then
                                            fProvera = True
                                        End If
                                    Case RADNI_ELEMENT.RE_PROFIL_ADAPTER
                                        If ProveriTipProfila(Integer.Parse(.Fields("ID_TIP_PROF").Value), TipProfila.adapter) Then
                                            fProvera = True
                                        End If
                                End Select

                                ' Rejected rows skip this block completely, so they add neither a
                                ' DbItem nor a grid row. Row counts can be smaller than the query
                                ' result.
                                If fProvera Then
                                    ' Slot 1 gets SIFRA_GL_PROF and slot 2 gets IME_GL_PROF,
                                    ' matching the 245 then 244 column order.
                                    str_niz(0) = .Fields("ID_GL_PROF").Value
                                    str_niz(1) = .Fields("SIFRA_GL_PROF").Value
                                    str_niz(2) = .Fields("IME_GL_PROF").Value
                                    c2 = New ListViewItem(str_niz)

                                    _elementi.Add(New DbItem(.Fields("ID_GL_PROF").Value, str_niz(1), str_niz(2)))
                                End If

                                ' MoveNext stays outside the If so rejected rows are still stepped
                                ' over. Inside the If, the loop would never end on the first
                                ' rejected row.
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    ' One query and one Close serve every profile subcase. The per-row filter is
                    ' the only thing that differs between them.
                    opmSet.Close()

                ' Listed through SIS_SPR, so only profiles linked to the group there appear, and
                ' the ID comes from SIS_SPR.ID_GL_PROF. Rows with ID_TIP_PROF 2147483647 are
                ' excluded.
                Case RADNI_ELEMENT.RE_PROFIL_PRECKICA
                    ' Crossbars are read through a link table, so one profile can appear in
                    ' several groups' crossbar lists.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    Dim c1 As New DataGridViewTextBoxColumn
                    c1.Name = Deklaracije.Prevedi(245)
                    c1.ReadOnly = True
                    c1.Width = sirine_kolona_mod2(0)
                    DataGridView_elementi.Columns.Add(c1)

                    c1 = New DataGridViewTextBoxColumn
                    c1.Name = Deklaracije.Prevedi(244)
                    c1.ReadOnly = True
                    c1.Width = sirine_kolona_mod2(1)
                    DataGridView_elementi.Columns.Add(c1)

                    ' Here the group ID is read after the columns are built. Nothing in between
                    ' depends on it, so the changed order has no effect.
                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    strSQL = "SELECT SIS_SPR.ID_GL_PROF, GL_PROF.IME_GL_PROF, GL_PROF.SIFRA_GL_PROF "
                    ' The inner join yields one row per SIS_SPR link. A profile linked twice to
                    ' the same group appears twice, and the reselect loop then picks the first of
                    ' the two.
                    strSQL &= "FROM GL_PROF INNER JOIN SIS_SPR ON (GL_PROF.ID_GL_PROF = SIS_SPR.ID_GL_PROF )  "
                    strSQL &= "WHERE SIS_SPR.ID_GRP_PROF = " & id_radne_grp_prof
                    ' += on two strings concatenates just like &=. The ORDER BY sits on the same
                    ' appended line as the MaxValue exclusion.
                    strSQL += " AND GL_PROF.ID_TIP_PROF <> 2147483647 ORDER BY GL_PROF.SIFRA_GL_PROF"

                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Dim lv_kol3 As ListViewItem
                            Do
                                ' The ID is read by the bare name ID_GL_PROF, which here refers to
                                ' the SIS_SPR column named in the SELECT.
                                str_niz(0) = .Fields("ID_GL_PROF").Value
                                str_niz(1) = .Fields("SIFRA_GL_PROF").Value
                                str_niz(2) = .Fields("IME_GL_PROF").Value
                                lv_kol3 = New ListViewItem(str_niz)

                                _elementi.Add(New DbItem(.Fields("ID_GL_PROF").Value, str_niz(1), str_niz(2)))

                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                Case RADNI_ELEMENT.RE_OPREMA
                    ' Equipment has new, change and delete, and no colour, copy or content.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    ' This two-column list has no SIFRA column. Key 244 heads the equipment name
                    ' and key 1036 the type name taken from VRSTA_OPREME.
                    lv_kol2 = New DataGridViewTextBoxColumn
                    lv_kol2.Name = Deklaracije.Prevedi(244)
                    lv_kol2.ReadOnly = True
                    lv_kol2.Width = sirine_kolona_mod2(0)
                    DataGridView_elementi.Columns.Add(lv_kol2)

                    lv_kol2 = New DataGridViewTextBoxColumn
                    lv_kol2.Name = Deklaracije.Prevedi(1036)
                    lv_kol2.ReadOnly = True
                    lv_kol2.Width = sirine_kolona_mod2(1)
                    DataGridView_elementi.Columns.Add(lv_kol2)

                    ' The second column is the equipment type name from VRSTA_OPREME. The inner
                    ' join leaves out equipment whose ID_VRSTE has no match there.
                    strSQL = "SELECT OPREME.ID_OPREME, OPREME.NAZIV_OPREME, VRSTA_OPREME.NAZIV AS NAZIV_VRSTE "
                    ' The join is written with VRSTA_OPREME first. For an inner join the order of
                    ' the tables does not change which rows come back.
                    strSQL += "FROM VRSTA_OPREME INNER JOIN OPREME ON VRSTA_OPREME.ID_VRSTE = OPREME.ID_VRSTE "
                    strSQL &= "WHERE OPREME.ID_GRP_PROF = " & id_radne_grp_prof

                    ' There is no ORDER BY, so the order comes only from the sort after the Select
                    ' Case.
                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Dim lv_kol3 As ListViewItem
                            Do
                                str_niz(0) = .Fields("ID_OPREME").Value
                                str_niz(1) = .Fields("NAZIV_OPREME").Value
                                ' NAZIV_VRSTE is the alias given to VRSTA_OPREME.NAZIV in the
                                ' query. Reading it by that alias keeps it apart from other name
                                ' columns.
                                str_niz(2) = .Fields("NAZIV_VRSTE").Value
                                lv_kol3 = New ListViewItem(str_niz)

                                _elementi.Add(New DbItem(.Fields("ID_OPREME").Value, str_niz(1), str_niz(2)))

                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                Case RADNI_ELEMENT.RE_KONSTRUKCIJA_KITLASJNI
                    ' System constructions for glazing beads use the one-column layout and the
                    ' full new, change and delete set.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    lv_kol1 = New DataGridViewTextBoxColumn
                    lv_kol1.Name = Deklaracije.Prevedi(244)
                    lv_kol1.ReadOnly = True
                    lv_kol1.Width = sirine_kolona_mod1
                    DataGridView_elementi.Columns.Add(lv_kol1)

                    ' SIS_KITLAJSNA gives ID_SIS_KITLAJSNE and NAZIV_SIS_KITLAJSNE. It is a
                    ' different table from the KITLAJSNA list above.
                    strSQL = "SELECT ID_SIS_KITLAJSNE, NAZIV_SIS_KITLAJSNE FROM SIS_KITLAJSNA WHERE ID_GRP_PROF = " & id_radne_grp_prof
                    strSQL &= " ORDER BY NAZIV_SIS_KITLAJSNE"

                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            Dim lv_kol3 As ListViewItem
                            .MoveFirst()

                            Do
                                str_niz(0) = .Fields("ID_SIS_KITLAJSNE").Value
                                str_niz(1) = .Fields("NAZIV_SIS_KITLAJSNE").Value
                                lv_kol3 = New ListViewItem(str_niz)

                                _elementi.Add(New DbItem(.Fields("ID_SIS_KITLAJSNE").Value, str_niz(1)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                Case RADNI_ELEMENT.RE_KONSTRUKCIJA_STAKLO
                    ' Glass constructions follow the same one-column pattern with SIS_STAKLO.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    lv_kol1 = New DataGridViewTextBoxColumn
                    lv_kol1.Name = Deklaracije.Prevedi(244)
                    lv_kol1.ReadOnly = True
                    lv_kol1.Width = sirine_kolona_mod1
                    DataGridView_elementi.Columns.Add(lv_kol1)

                    ' ID_SIS_STAKLA is the item ID and NAZIV_SIS_STAKLA its one display string,
                    ' ordered by name in SQL and then re-sorted.
                    strSQL = "SELECT ID_SIS_STAKLA, NAZIV_SIS_STAKLA FROM SIS_STAKLO WHERE ID_GRP_PROF = " & id_radne_grp_prof
                    strSQL &= " ORDER BY NAZIV_SIS_STAKLA"

                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Do
                                str_niz(0) = .Fields("ID_SIS_STAKLA").Value
                                str_niz(1) = .Fields("NAZIV_SIS_STAKLA").Value

                                _elementi.Add(New DbItem(.Fields("ID_SIS_STAKLA").Value, str_niz(1)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                Case RADNI_ELEMENT.RE_KONSTRUKCIJA_RAM
                    ' Frame constructions follow the same pattern with SIS_RAM. Its name column is
                    ' IME_SIS_RAM rather than a NAZIV field.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    lv_kol1 = New DataGridViewTextBoxColumn
                    lv_kol1.Name = Deklaracije.Prevedi(244)
                    lv_kol1.ReadOnly = True
                    lv_kol1.Width = sirine_kolona_mod1
                    DataGridView_elementi.Columns.Add(lv_kol1)

                    ' The read uses ID_SIS_RAM and IME_SIS_RAM, so a renamed column here must also
                    ' be renamed in the loop.
                    strSQL = "SELECT ID_SIS_RAM, IME_SIS_RAM FROM SIS_RAM WHERE ID_GRP_PROF = " & id_radne_grp_prof
                    strSQL &= " ORDER BY IME_SIS_RAM"

                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Do
                                str_niz(0) = .Fields("ID_SIS_RAM").Value
                                str_niz(1) = .Fields("IME_SIS_RAM").Value

                                _elementi.Add(New DbItem(.Fields("ID_SIS_RAM").Value, str_niz(1)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                Case RADNI_ELEMENT.RE_KONSTRUKCIJA_KRILO
                    ' Sash constructions mirror the frame case with SIS_KRILO and IME_SIS_KRILO.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    lv_kol1 = New DataGridViewTextBoxColumn
                    lv_kol1.Name = Deklaracije.Prevedi(244)
                    lv_kol1.ReadOnly = True
                    lv_kol1.Width = sirine_kolona_mod1
                    DataGridView_elementi.Columns.Add(lv_kol1)

                    ' Only rows of the chosen group are read, ordered by IME_SIS_KRILO before the
                    ' final sort.
                    strSQL = "SELECT ID_SIS_KRILO, IME_SIS_KRILO FROM SIS_KRILO WHERE ID_GRP_PROF = " & id_radne_grp_prof
                    strSQL &= " ORDER BY IME_SIS_KRILO"

                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Do
                                str_niz(0) = .Fields("ID_SIS_KRILO").Value
                                str_niz(1) = .Fields("IME_SIS_KRILO").Value

                                _elementi.Add(New DbItem(.Fields("ID_SIS_KRILO").Value, str_niz(1)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                Case RADNI_ELEMENT.RE_DORADE_POZICIJE
                    ' Position finishing operations use two columns, SIFRA then NAZIV, like the
                    ' additional profile lists.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    lv_kol2 = New DataGridViewTextBoxColumn
                    lv_kol2.Name = Deklaracije.Prevedi(245)
                    lv_kol2.ReadOnly = True
                    lv_kol2.Width = sirine_kolona_mod2(0)
                    DataGridView_elementi.Columns.Add(lv_kol2)

                    lv_kol2 = New DataGridViewTextBoxColumn
                    lv_kol2.Name = Deklaracije.Prevedi(244)
                    lv_kol2.ReadOnly = True
                    lv_kol2.Width = sirine_kolona_mod2(1)
                    DataGridView_elementi.Columns.Add(lv_kol2)

                    ' The SELECT lists NAZIV before SIFRA. The loop still puts SIFRA in slot 1 and
                    ' NAZIV in slot 2, so the column order follows the reads, not the SELECT.
                    strSQL = "SELECT ID_DORADE, NAZIV, SIFRA FROM DORADE_POZICIJE WHERE ID_GRP_PROF = " & id_radne_grp_prof
                    strSQL &= " ORDER BY SIFRA"

                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Do
                                str_niz(0) = .Fields("ID_DORADE").Value
                                str_niz(1) = .Fields("SIFRA").Value
                                str_niz(2) = .Fields("NAZIV").Value

                                _elementi.Add(New DbItem(.Fields("ID_DORADE").Value, str_niz(1), str_niz(2)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                ' The price grid list has no new button, only change and delete.
                Case RADNI_ELEMENT.RE_RASTER_CENA_POZICIJE
                    btn_novi.Visible = False
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    lv_kol1 = New DataGridViewTextBoxColumn
                    lv_kol1.Name = Deklaracije.Prevedi(244)
                    lv_kol1.ReadOnly = True
                    lv_kol1.Width = sirine_kolona_mod1
                    DataGridView_elementi.Columns.Add(lv_kol1)

                    ' Price grids for positions are read from RASTER_POZICIJE, one column with
                    ' NAZIV ordered ascending before the final sort.
                    strSQL = "SELECT ID_RASTERA, NAZIV FROM RASTER_POZICIJE WHERE ID_GRP_PROF = " & id_radne_grp_prof & " ORDER BY NAZIV ASC"

                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Do
                                str_niz(0) = .Fields("ID_RASTERA").Value
                                str_niz(1) = .Fields("NAZIV").Value

                                _elementi.Add(New DbItem(.Fields("ID_RASTERA").Value, str_niz(1)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                Case RADNI_ELEMENT.RE_IZVODJENJE_ROLETNI
                    ' Roller-shutter execution variants use the same one-column layout and buttons
                    ' as the window execution list.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    lv_kol1 = New DataGridViewTextBoxColumn
                    lv_kol1.Name = Deklaracije.Prevedi(244)
                    lv_kol1.ReadOnly = True
                    lv_kol1.Width = sirine_kolona_mod1
                    DataGridView_elementi.Columns.Add(lv_kol1)

                    ' IZVODJENJA_ROLETNE uses the same field names as IZVODJENJA, so the loop body
                    ' is the same as in RE_IZVODJENJE_PROFILA.
                    strSQL = "SELECT ID_IZVODJENJA, NAZIV FROM IZVODJENJA_ROLETNE WHERE ID_GRP_PROF = " & id_radne_grp_prof
                    strSQL &= " ORDER BY NAZIV"

                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Do
                                str_niz(0) = .Fields("ID_IZVODJENJA").Value
                                str_niz(1) = .Fields("NAZIV").Value

                                _elementi.Add(New DbItem(.Fields("ID_IZVODJENJA").Value, str_niz(1)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()


                Case RADNI_ELEMENT.RE_DOD_PROF_ROLETNI
                    ' Roller-shutter additional profiles show copy, like the window counterpart.
                    ' Only the NAMENA value in the query differs.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = True
                    btn_sadrzaj.Visible = False

                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    lv_kol1 = New DataGridViewTextBoxColumn
                    lv_kol1.Name = Deklaracije.Prevedi(245)
                    lv_kol1.ReadOnly = True
                    lv_kol1.Width = sirine_kolona_mod2(0)
                    DataGridView_elementi.Columns.Add(lv_kol1)

                    lv_kol1 = New DataGridViewTextBoxColumn
                    lv_kol1.Name = Deklaracije.Prevedi(244)
                    lv_kol1.ReadOnly = True
                    lv_kol1.Width = sirine_kolona_mod2(1)
                    DataGridView_elementi.Columns.Add(lv_kol1)

                    ' The query is identical to the RE_DOD_PROF_PROFILA one except for the NAMENA
                    ' value, so both lists draw on the same columns of DOD_PROF.
                    strSQL = "SELECT ID_DOD_PROF, SIFRA_DOD_PROF, NAZIV_DOD_PROF FROM "
                    strSQL &= "DOD_PROF WHERE ID_GRP_PROF = " & id_radne_grp_prof
                    strSQL &= " AND NAMENA = 1 "
                    strSQL &= " ORDER BY SIFRA_DOD_PROF"

                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Do
                                str_niz(0) = .Fields("ID_DOD_PROF").Value
                                str_niz(1) = .Fields("SIFRA_DOD_PROF").Value
                                str_niz(2) = .Fields("NAZIV_DOD_PROF").Value

                                _elementi.Add(New DbItem(.Fields("ID_DOD_PROF").Value, str_niz(1), str_niz(2)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                Case RADNI_ELEMENT.RE_PROFILI_ROLETNI, _
                        RADNI_ELEMENT.RE_ROLETNA_KUTIJA, _
                        RADNI_ELEMENT.RE_ROLETNA_VODJICA, _
                        RADNI_ELEMENT.RE_ROLETNA_LAMELICA, _
                        RADNI_ELEMENT.RE_ROLETNA_SPOJNICA

                    If izabrano = RADNI_ELEMENT.RE_PROFILI_ROLETNI Then
                        ' As in the window profile cases, the unfiltered roller-shutter list hides
                        ' new and change.
                        btn_novi.Visible = False
                        btn_promeni.Visible = False
                    Else
                        btn_novi.Visible = True
                        btn_promeni.Visible = True
                    End If
                    btn_obrisi.Visible = True
                    btn_boja.Visible = True
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    ' The caption is set again here, because RE_OKOVI_VRSTE may have left text
                    ' 1355 on the same button.
                    btn_boja.Text = Deklaracije.Prevedi(72)

                    ' id_radne_grp_prof is overwritten with the roller-shutter group. Later
                    ' profile-side actions then see this group.
                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    Dim c1 As New DataGridViewTextBoxColumn
                    c1.Name = Deklaracije.Prevedi(245)
                    c1.ReadOnly = True
                    c1.Width = sirine_kolona_mod2(0)
                    DataGridView_elementi.Columns.Add(c1)

                    c1 = New DataGridViewTextBoxColumn
                    c1.Name = Deklaracije.Prevedi(244)
                    c1.ReadOnly = True
                    c1.Width = sirine_kolona_mod2(1)
                    DataGridView_elementi.Columns.Add(c1)

                    ' GL_PROF serves both the window profile lists and these lists. Only the type
                    ' range in the WHERE clause separates them.
                    strSQL = "SELECT ID_GL_PROF, IME_GL_PROF, SIFRA_GL_PROF, ID_TIP_PROF FROM GL_PROF "
                    strSQL &= "WHERE ID_GRP_PROF = " & id_radne_grp_prof
                    ' The ROLETNI range is ID_TIP_PROF above the "V_PODELA" value, minus
                    ' Integer.MaxValue and the single "V_OKLAGIJA" type.
                    strSQL &= " AND ID_TIP_PROF > " & VratiTipProfilaLong("V_PODELA")
                    ' With P from V_PODELA and Q from V_OKLAGIJA, a row is kept only if its type
                    ' is above P, not Integer.MaxValue, and not Q.
                    strSQL &= " AND ID_TIP_PROF <> 2147483647 AND ID_TIP_PROF <> " & VratiTipProfilaLong("V_OKLAGIJA")
                    strSQL &= " ORDER BY SIFRA_GL_PROF"

                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            ' Same accept-flag pattern as the window profile lists, reset for
                            ' every row inside the loop.
                            Dim fProvera As Boolean

                            .MoveFirst()

                            Do
                                fProvera = False
                                Select Case izabrano
                                    ' The unfiltered roller-shutter list takes every row left by
                                    ' the SQL range. It never parses ID_TIP_PROF.
                                    Case RADNI_ELEMENT.RE_PROFILI_ROLETNI
                                        fProvera = True
                                    Case RADNI_ELEMENT.RE_ROLETNA_KUTIJA
                                        ' Boxes accept a single type code, TipProfila.kutija.
                                        If ProveriTipProfila(Integer.Parse(.Fields("ID_TIP_PROF").Value), TipProfila.kutija) Then
                                            fProvera = True
                                        End If
                                    Case RADNI_ELEMENT.RE_ROLETNA_VODJICA
                                        ' Two type codes are accepted here and for LAMELICA. Or
                                        ' evaluates both calls, so the field is parsed twice.
                                        If ProveriTipProfila(Integer.Parse(.Fields("ID_TIP_PROF").Value), TipProfila.jvodjica) _
                                        Or ProveriTipProfila(Integer.Parse(.Fields("ID_TIP_PROF").Value), TipProfila.dvodjica) Then
                                            fProvera = True
                                        End If
                                    Case RADNI_ELEMENT.RE_ROLETNA_LAMELICA
                                        If ProveriTipProfila(Integer.Parse(.Fields("ID_TIP_PROF").Value), TipProfila.lamelica) _
                                        Or ProveriTipProfila(Integer.Parse(.Fields("ID_TIP_PROF").Value), TipProfila.plamelica) Then
                                            fProvera = True
                                        End If
                                    Case RADNI_ELEMENT.RE_ROLETNA_SPOJNICA
                                        ' Box connectors accept TipProfila.spojnicakutije only.
                                        ' This is a different value from the window spojnica case.
                                        If ProveriTipProfila(Integer.Parse(.Fields("ID_TIP_PROF").Value), TipProfila.spojnicakutije) Then
                                            fProvera = True
                                        End If
                                End Select

                                ' Rows rejected by the type check never reach _elementi, so the
                                ' grid shows fewer rows than the query returned.
                                If fProvera Then
                                    str_niz(0) = .Fields("ID_GL_PROF").Value
                                    str_niz(1) = .Fields("SIFRA_GL_PROF").Value
                                    str_niz(2) = .Fields("IME_GL_PROF").Value

                                    _elementi.Add(New DbItem(.Fields("ID_GL_PROF").Value, str_niz(1), str_niz(2)))
                                End If

                                ' MoveNext runs for rejected rows too. Otherwise the loop would
                                ' never get past the first rejected row.
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                Case RADNI_ELEMENT.RE_KONSTRUKCIJA_ROLETNI
                    ' Roller-shutter constructions show copy. That makes this the only
                    ' construction list here with a copy button.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = True
                    btn_sadrzaj.Visible = False

                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    lv_kol1 = New DataGridViewTextBoxColumn
                    lv_kol1.Name = Deklaracije.Prevedi(244)
                    lv_kol1.ReadOnly = True
                    lv_kol1.Width = sirine_kolona_mod1
                    DataGridView_elementi.Columns.Add(lv_kol1)

                    ' SIS_ROLETNE gives ID_SIS_ROLETNE and IME_SIS_ROLETNE for the single column.
                    strSQL = "SELECT ID_SIS_ROLETNE, IME_SIS_ROLETNE FROM SIS_ROLETNE WHERE ID_GRP_PROF = " & id_radne_grp_prof
                    strSQL &= " ORDER BY IME_SIS_ROLETNE"

                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Do
                                str_niz(0) = .Fields("ID_SIS_ROLETNE").Value
                                str_niz(1) = .Fields("IME_SIS_ROLETNE").Value

                                _elementi.Add(New DbItem(.Fields("ID_SIS_ROLETNE").Value, str_niz(1)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                Case RADNI_ELEMENT.RE_DORADA_ROLETNE
                    ' Roller-shutter finishing operations mirror the position finishing list with
                    ' DORADE_ROLETNE.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    lv_kol2 = New DataGridViewTextBoxColumn
                    lv_kol2.Name = Deklaracije.Prevedi(245)
                    lv_kol2.ReadOnly = True
                    lv_kol2.Width = sirine_kolona_mod2(0)
                    DataGridView_elementi.Columns.Add(lv_kol2)

                    lv_kol2 = New DataGridViewTextBoxColumn
                    lv_kol2.Name = Deklaracije.Prevedi(244)
                    lv_kol2.ReadOnly = True
                    lv_kol2.Width = sirine_kolona_mod2(1)
                    DataGridView_elementi.Columns.Add(lv_kol2)

                    ' As with DORADE_POZICIJE, NAZIV is selected before SIFRA, but SIFRA fills
                    ' slot 1 and NAZIV slot 2.
                    strSQL = "SELECT ID_DORADE, NAZIV, SIFRA FROM DORADE_ROLETNE WHERE ID_GRP_PROF = " & id_radne_grp_prof
                    strSQL &= " ORDER BY SIFRA"

                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Do
                                str_niz(0) = .Fields("ID_DORADE").Value
                                str_niz(1) = .Fields("SIFRA").Value
                                str_niz(2) = .Fields("NAZIV").Value

                                _elementi.Add(New DbItem(.Fields("ID_DORADE").Value, str_niz(1), str_niz(2)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                ' btn_sadrzaj shows only here and for RE_OKOVI_VRSTE, and each of the two sets its
                ' own caption.
                Case RADNI_ELEMENT.RE_RASTER_CENA_ROL
                    btn_novi.Visible = False
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False

                    btn_sadrzaj.Visible = True
                    ' The caption here is key 1117. RE_OKOVI_VRSTE puts key 1007 on the same
                    ' button, so each case must set its own.
                    btn_sadrzaj.Text = Deklaracije.Prevedi(1117)

                    id_radne_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    lv_kol1 = New DataGridViewTextBoxColumn
                    lv_kol1.Name = Deklaracije.Prevedi(244)
                    lv_kol1.ReadOnly = True
                    lv_kol1.Width = sirine_kolona_mod1
                    DataGridView_elementi.Columns.Add(lv_kol1)

                    ' The price grid for roller shutters reads RASTER_ROLETNE with the same field
                    ' names as RASTER_POZICIJE.
                    strSQL = "SELECT ID_RASTERA, NAZIV FROM RASTER_ROLETNE WHERE ID_GRP_PROF = " & id_radne_grp_prof & " ORDER BY NAZIV ASC"

                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Do
                                str_niz(0) = .Fields("ID_RASTERA").Value
                                str_niz(1) = .Fields("NAZIV").Value

                                _elementi.Add(New DbItem(.Fields("ID_RASTERA").Value, str_niz(1)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                    '' ---------------------------------------------------------------- Okovi
                Case RADNI_ELEMENT.RE_PRIDRUZIVANJE_BOJE_OKOVI
                    ' Hardware colours only show change, the same button set as the profile colour
                    ' list.
                    btn_novi.Visible = False
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = False
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False
                    ' Hardware cases keep the group ID in id_radne_grp_ok, and id_radne_grp_prof
                    ' keeps the last profile group unchanged.
                    id_radne_grp_ok = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    Dim c1 As New DataGridViewTextBoxColumn
                    c1.Name = Deklaracije.Prevedi(244)
                    c1.ReadOnly = True
                    c1.Width = sirine_kolona_mod1
                    DataGridView_elementi.Columns.Add(c1)

                    ' The same ID and IME aliases are used as in the profile colour case, so the
                    ' loop reads fields by identical names.
                    strSQL = "SELECT BOJE.ID_BOJE as ID, BOJE.IME_BOJE as IME "
                    strSQL &= "FROM GRP_OK_BOJE INNER JOIN BOJE ON GRP_OK_BOJE.ID_BOJE = BOJE.ID_BOJE "
                    ' As in the profile colours case, colours come only through the link table,
                    ' here GRP_OK_BOJE.
                    strSQL &= "WHERE GRP_OK_BOJE.ID_GRP_OK = " & id_radne_grp_ok

                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Do
                                ' Only the aliased fields are read, and the two-argument DbItem
                                ' gets the colour name as its one string.
                                str_niz(0) = .Fields("ID").Value
                                str_niz(1) = .Fields("IME").Value

                                _elementi.Add(New DbItem(.Fields("ID").Value, str_niz(1)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                Case RADNI_ELEMENT.RE_OKOVI_POJED_DEO
                    ' Single hardware parts use two columns, SIFRA_DELA then NAZIV_DELA, and the
                    ' full new, change and delete set.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    ' From this case on, the group ID goes to id_radne_grp_ok. The profile-group
                    ' field is not touched by hardware cases.
                    id_radne_grp_ok = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    Dim c1 As New DataGridViewTextBoxColumn
                    c1.Name = Deklaracije.Prevedi(245)
                    c1.ReadOnly = True
                    c1.Width = sirine_kolona_mod2(0)
                    DataGridView_elementi.Columns.Add(c1)

                    c1 = New DataGridViewTextBoxColumn
                    c1.Name = Deklaracije.Prevedi(244)
                    c1.ReadOnly = True
                    c1.Width = sirine_kolona_mod2(1)
                    DataGridView_elementi.Columns.Add(c1)

                    ' No initial value, so it is 0 when the group has no 'Zavisni' type, and the
                    ' parts query then asks for ID_VRSTE_OK = 0.
                    Dim intID_vrste_ok As Integer
                    ' The type is found by the literal name 'Zavisni'. Renaming that row changes
                    ' what the single-parts, part-group and type lists show.
                    strSQL = "SELECT ID_VRSTE_OK FROM VRSTE_OK WHERE NAZIV_VRSTE_OK = 'Zavisni'"
                    ' The type lookup is limited to the current hardware group, so each group has
                    ' its own 'Zavisni' row and ID.
                    strSQL &= " AND ID_GRP_OK = " & id_radne_grp_ok
                    ' Open and Close are paired around the lookup before the parts query reuses
                    ' opmSet.
                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            ' If several rows share that name, only the first row's ID is used.
                            intID_vrste_ok = Integer.Parse(.Fields("ID_VRSTE_OK").Value)
                        End If
                    End With
                    opmSet.Close()

                    ' Single parts are only those of the 'Zavisni' type. The part-group and type
                    ' lists below show every other type, so the two sides are complementary.
                    strSQL = "SELECT ID_POJED_DEL, NAZIV_DELA, SIFRA_DELA FROM POJED_DEL "
                    strSQL &= "WHERE (ID_GRP_OK = " & id_radne_grp_ok
                    strSQL &= "AND ID_VRSTE_OK = " & intID_vrste_ok & " ) ORDER BY SIFRA_DELA"

                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Do
                                str_niz(0) = .Fields("ID_POJED_DEL").Value
                                ' SIFRA_DELA fills slot 1 and NAZIV_DELA slot 2, matching the 245
                                ' then 244 column order.
                                str_niz(1) = .Fields("SIFRA_DELA").Value
                                str_niz(2) = .Fields("NAZIV_DELA").Value

                                _elementi.Add(New DbItem(.Fields("ID_POJED_DEL").Value, str_niz(1), str_niz(2)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                Case RADNI_ELEMENT.RE_OKOVI_IZVODJENJA

                    ' Hardware execution variants use one column and the full new, change and
                    ' delete set.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    id_radne_grp_ok = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi


                    ' lv_kol5 serves the one-column hardware lists the same way lv_kol1 serves the
                    ' others.
                    lv_kol5 = New DataGridViewTextBoxColumn
                    lv_kol5.Name = Deklaracije.Prevedi(244)
                    lv_kol5.ReadOnly = True
                    lv_kol5.Width = sirine_kolona_mod1
                    DataGridView_elementi.Columns.Add(lv_kol5)

                    strSQL = "SELECT ID_IZVODJENJA, NAZIV_IZVODJENJA FROM IZVODJENJA_OK"
                    strSQL &= " WHERE ID_GRP_OK = " & id_radne_grp_ok & ""
                    strSQL &= " ORDER BY NAZIV_IZVODJENJA"

                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            ' This loop tests EOF before each row, so it would also handle an
                            ' empty result.
                            Do Until .EOF
                                ' ID_IZVODJENJA and NAZIV_IZVODJENJA come from IZVODJENJA_OK,
                                ' which is kept apart from the profile IZVODJENJA table.
                                str_niz(0) = .Fields("ID_IZVODJENJA").Value
                                str_niz(1) = .Fields("NAZIV_IZVODJENJA").Value

                                _elementi.Add(New DbItem(.Fields("ID_IZVODJENJA").Value, str_niz(1)))
                                .MoveNext()
                            Loop
                        End If
                    End With

                    opmSet.Close()

                Case RADNI_ELEMENT.RE_OKOVI_GRUPA_DELOVA

                    ' The part-group list offers only change. New and delete are hidden, as in the
                    ' colour lists.
                    btn_novi.Visible = False
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = False
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    id_radne_grp_ok = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    lv_kol5 = New DataGridViewTextBoxColumn
                    lv_kol5.Name = Deklaracije.Prevedi(244)
                    lv_kol5.ReadOnly = True
                    lv_kol5.Width = sirine_kolona_mod1
                    DataGridView_elementi.Columns.Add(lv_kol5)

                    ' -1 when no 'Zavisni' type exists, so the <> filter below then excludes
                    ' nothing unless a row has ID -1.
                    Dim intID_vrste_ok As Integer = -1
                    ' This lookup is repeated in three hardware cases. Each case runs its own
                    ' query because the recordset is closed between reloads.
                    strSQL = "SELECT ID_VRSTE_OK FROM VRSTE_OK WHERE NAZIV_VRSTE_OK = 'Zavisni'"
                    strSQL &= " AND ID_GRP_OK = " & id_radne_grp_ok
                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            ' Only the first row's ID is used if several rows share the name
                            ' 'Zavisni'.
                            intID_vrste_ok = Integer.Parse(.Fields("ID_VRSTE_OK").Value)
                        End If
                    End With
                    opmSet.Close()

                    ' Every type of the group except 'Zavisni'.
                    strSQL = "SELECT ID_VRSTE_OK, NAZIV_VRSTE_OK FROM VRSTE_OK WHERE ID_VRSTE_OK <> " & intID_vrste_ok
                    strSQL &= " AND ID_GRP_OK = " & id_radne_grp_ok
                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()

                            Do Until .EOF
                                ' Each non-'Zavisni' type becomes one item: ID_VRSTE_OK as ID and
                                ' NAZIV_VRSTE_OK as the display string.
                                str_niz(0) = .Fields("ID_VRSTE_OK").Value
                                str_niz(1) = .Fields("NAZIV_VRSTE_OK").Value

                                _elementi.Add(New DbItem(.Fields("ID_VRSTE_OK").Value, str_niz(1)))
                                .MoveNext()
                            Loop
                        End If
                    End With
                    opmSet.Close()

                Case RADNI_ELEMENT.RE_OKOVI_VRSTE

                    ' Hardware types are the only list that shows all six buttons at once.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = True
                    btn_kopiranje.Visible = True
                    btn_sadrzaj.Visible = True

                    ' Both captions are set here because the same buttons carry other captions in
                    ' other cases.
                    btn_sadrzaj.Text = Deklaracije.Prevedi(1007)
                    btn_boja.Text = Deklaracije.Prevedi(1355)

                    id_radne_grp_ok = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    lv_kol5 = New DataGridViewTextBoxColumn
                    lv_kol5.Name = Deklaracije.Prevedi(244)
                    lv_kol5.ReadOnly = True
                    lv_kol5.Width = sirine_kolona_mod1
                    DataGridView_elementi.Columns.Add(lv_kol5)

                    ' Starts at -1, so with no 'Zavisni' type the <> filter removes nothing unless
                    ' a row has ID -1.
                    Dim intID_vrste_ok As Integer = -1
                    strSQL = "SELECT ID_VRSTE_OK FROM VRSTE_OK WHERE NAZIV_VRSTE_OK = 'Zavisni'"
                    strSQL &= " AND ID_GRP_OK = " & id_radne_grp_ok
                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            intID_vrste_ok = Integer.Parse(.Fields("ID_VRSTE_OK").Value)
                        End If
                    End With
                    opmSet.Close()

                    ' Types are limited by group, by the 'Zavisni' exclusion and by the
                    ' KLIJENTSKA_VRSTA_OK filter appended next.
                    strSQL = "SELECT ID_VRSTE_OK, NAZIV_VRSTE_OK FROM VRSTE_OK WHERE ID_VRSTE_OK <> " & intID_vrste_ok
                    strSQL &= " AND ID_GRP_OK = " & id_radne_grp_ok
                    ' Unlike the part-group list, types with KLIJENTSKA_VRSTA_OK other than 0 are
                    ' left out here.
                    strSQL &= " AND KLIJENTSKA_VRSTA_OK = 0"
                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()

                            Do Until .EOF
                                ' Reads the same two fields as the part-group list, so both lists
                                ' hold items of the same shape.
                                str_niz(0) = .Fields("ID_VRSTE_OK").Value
                                str_niz(1) = .Fields("NAZIV_VRSTE_OK").Value

                                _elementi.Add(New DbItem(.Fields("ID_VRSTE_OK").Value, str_niz(1)))
                                .MoveNext()
                            Loop
                        End If
                    End With
                    opmSet.Close()

                ' RE_OKOVI_SETOVI adds no ID_SIMBOL filter and lists every TIP_OK row of the
                ' group. Each RE_OTV_ case narrows the list to one symbol.
                Case RADNI_ELEMENT.RE_OKOVI_SETOVI, _
                     RADNI_ELEMENT.RE_OTV_KIP, RADNI_ELEMENT.RE_OTV_KKIP, RADNI_ELEMENT.RE_OTV_OD, RADNI_ELEMENT.RE_OTV_OL, RADNI_ELEMENT.RE_OTV_ONL, _
                    RADNI_ELEMENT.RE_OTV_OND, RADNI_ELEMENT.RE_OTV_PKOL, RADNI_ELEMENT.RE_OTV_PKOD, RADNI_ELEMENT.RE_OTV_KOL, RADNI_ELEMENT.RE_OTV_KOD, _
                    RADNI_ELEMENT.RE_OTV_KNL, RADNI_ELEMENT.RE_OTV_KND, RADNI_ELEMENT.RE_OTV_HL, RADNI_ELEMENT.RE_OTV_HD, RADNI_ELEMENT.RE_OTV_NO, _
                    RADNI_ELEMENT.RE_OTV_PV, RADNI_ELEMENT.RE_OTV_PH, RADNI_ELEMENT.RE_OTV_KLV

                    ' Sets and every opening-type case share one button set: new, change, delete
                    ' and copy.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = True
                    btn_sadrzaj.Visible = False

                    ' The hardware group ID is stored once for all of these cases, before the
                    ' per-symbol filter is chosen.
                    id_radne_grp_ok = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    lv_kol1 = New DataGridViewTextBoxColumn
                    lv_kol1.Name = Deklaracije.Prevedi(244)
                    lv_kol1.ReadOnly = True
                    lv_kol1.Width = sirine_kolona_mod1
                    DataGridView_elementi.Columns.Add(lv_kol1)

                    ' SELECT * returns all columns, but only ID_TIP_OK and NAZIV_TIP are read.
                    strSQL = "SELECT * FROM TIP_OK WHERE ID_GRP_OK = " & id_radne_grp_ok

                    ' The symbol strings must match ID_SIMBOL exactly, brackets included; a case
                    ' with no match shows an empty list.
                    Select Case izabrano
                        ' For RE_OTV_OL and group 4, the final text is SELECT * FROM TIP_OK WHERE
                        ' ID_GRP_OK = 4 AND ID_SIMBOL = 'O(L)'.
                        Case RADNI_ELEMENT.RE_OTV_KIP
                            strSQL &= " AND ID_SIMBOL = 'KIP'"
                        Case RADNI_ELEMENT.RE_OTV_KKIP
                            strSQL &= " AND ID_SIMBOL = 'KKIP'"
                        Case RADNI_ELEMENT.RE_OTV_OD
                            strSQL &= " AND ID_SIMBOL = 'O(D)'"
                        Case RADNI_ELEMENT.RE_OTV_OL
                            strSQL &= " AND ID_SIMBOL = 'O(L)'"
                        Case RADNI_ELEMENT.RE_OTV_ONL
                            strSQL &= " AND ID_SIMBOL = 'ON(L)'"
                        Case RADNI_ELEMENT.RE_OTV_OND
                            strSQL &= " AND ID_SIMBOL = 'ON(D)'"
                        Case RADNI_ELEMENT.RE_OTV_PKOL
                            strSQL &= " AND ID_SIMBOL = 'PKO(L)'"
                        Case RADNI_ELEMENT.RE_OTV_PKOD
                            strSQL &= " AND ID_SIMBOL = 'PKO(D)'"
                        Case RADNI_ELEMENT.RE_OTV_KOL
                            strSQL &= " AND ID_SIMBOL = 'KO(L)'"
                        Case RADNI_ELEMENT.RE_OTV_KOD
                            strSQL &= " AND ID_SIMBOL = 'KO(D)'"
                        Case RADNI_ELEMENT.RE_OTV_KNL
                            strSQL &= " AND ID_SIMBOL = 'KN(L)'"
                        Case RADNI_ELEMENT.RE_OTV_KND
                            strSQL &= " AND ID_SIMBOL = 'KN(D)'"
                        Case RADNI_ELEMENT.RE_OTV_HL
                            strSQL &= " AND ID_SIMBOL = 'H(L)'"
                        Case RADNI_ELEMENT.RE_OTV_HD
                            strSQL &= " AND ID_SIMBOL = 'H(D)'"
                        Case RADNI_ELEMENT.RE_OTV_NO
                            strSQL &= " AND ID_SIMBOL = 'NO'"
                        Case RADNI_ELEMENT.RE_OTV_PV
                            strSQL &= " AND ID_SIMBOL = 'P(V)'"
                        Case RADNI_ELEMENT.RE_OTV_PH
                            strSQL &= " AND ID_SIMBOL = 'P(H)'"
                        Case RADNI_ELEMENT.RE_OTV_KLV
                            strSQL &= " AND ID_SIMBOL = 'KL(V)'"
                    End Select

                    ' There is no ORDER BY for any symbol, so the list order comes only from the
                    ' sort that follows.
                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()

                            Do Until .EOF
                                ' Only ID_TIP_OK and NAZIV_TIP reach the item, whatever other
                                ' columns SELECT * returns.
                                str_niz(0) = .Fields("ID_TIP_OK").Value
                                str_niz(1) = .Fields("NAZIV_TIP").Value

                                _elementi.Add(New DbItem(.Fields("ID_TIP_OK").Value, str_niz(1)))
                                .MoveNext()
                            Loop
                        End If
                    End With
                    opmSet.Close()

                Case RADNI_ELEMENT.RE_RASTER_OKOVA
                    ' Hardware price grids use two columns and the full new, change and delete
                    ' set.
                    btn_novi.Visible = True
                    btn_promeni.Visible = True
                    btn_obrisi.Visible = True
                    btn_boja.Visible = False
                    btn_kopiranje.Visible = False
                    btn_sadrzaj.Visible = False

                    id_radne_grp_ok = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    ' Key 244 heads NAZIV and key 1071 heads OPIS, with widths from
                    ' sirine_kolona_mod2 indexes 0 and 1.
                    lv_kol2 = New DataGridViewTextBoxColumn
                    lv_kol2.Name = Deklaracije.Prevedi(244)
                    lv_kol2.ReadOnly = True
                    lv_kol2.Width = sirine_kolona_mod2(0)
                    DataGridView_elementi.Columns.Add(lv_kol2)

                    lv_kol2 = New DataGridViewTextBoxColumn
                    lv_kol2.Name = Deklaracije.Prevedi(1071)
                    lv_kol2.ReadOnly = True
                    lv_kol2.Width = sirine_kolona_mod2(1)
                    DataGridView_elementi.Columns.Add(lv_kol2)

                    ' No ORDER BY; the sort after the Select Case orders the rows. The second
                    ' column is OPIS, captioned by text 1071.
                    strSQL = "SELECT ID_RASTERA, NAZIV, OPIS FROM RASTER_OKOVA WHERE ID_GRP_OK = " & id_radne_grp_ok

                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Do Until .EOF
                                ' NAZIV fills slot 1 and OPIS slot 2, and both go into the
                                ' three-argument DbItem after the ID.
                                str_niz(0) = .Fields("ID_RASTERA").Value
                                str_niz(1) = .Fields("NAZIV").Value
                                str_niz(2) = .Fields("OPIS").Value

                                _elementi.Add(New DbItem(.Fields("ID_RASTERA").Value, str_niz(1), str_niz(2)))
                                .MoveNext()
                            Loop
                        End If
                    End With
                    opmSet.Close()

            End Select

            ' The sort replaces whatever order the SQL ORDER BY gave, so every list ends up
            ' ordered by Data_1 whatever the case. It has to be set before RowCount and before the
            ' reselect loop, because both address _elementi by index in the order it has after
            ' this line.
            _elementi.Sort = "Data_1 ASC"

            ' RowCount comes from the reloaded list, and an empty list gives 0 rows.
            DataGridView_elementi.RowCount = _elementi.Count
            ' Update repaints the grid at once with the new columns and row count, before the
            ' reselect below changes the selection.
            DataGridView_elementi.Update()

            ' The previous selection is found again by ID, not by row position, because the reload
            ' and the sort can move it. Example: the item with ID 42 was row 3 before; after
            ' reloading it sorts to row 7, so row 7 is selected and made current. If no row has
            ' that ID, for example after switching to another group, nothing is selected.
            If Not IsNothing(selectedBeforeItem) Then
                ' The search runs over the sorted list, so i is both the position in _elementi and
                ' the grid row index.
                For i As Integer = 0 To _elementi.Count - 1
                    ' Only the first matching row is taken; the loop stops there.
                    If _elementi(i).ID = selectedBeforeItem.ID Then
                        ' Selected marks the row in the grid's selection; the next line also moves
                        ' the current cell there.
                        DataGridView_elementi.Rows(i).Selected = True
                        ' Cells(0) needs at least one column. Every case that adds rows to
                        ' _elementi also adds at least one column, and cases that add none leave
                        ' _elementi empty, so this line is not reached for them. Setting
                        ' CurrentCell as well as Selected also moves the grid's current row to the
                        ' item and scrolls it into view.
                        DataGridView_elementi.CurrentCell = DataGridView_elementi.Rows(i).Cells(0)
                        ' Stopping at the first match leaves later rows with the same ID, such as
                        ' a colour linked twice, unselected.
                        Exit For
                    End If
                Next
            End If

            ' Runs only after a load that raised no error.
            XFindBox1.MasterReset()

        Catch ex As Exception
            ' Any exception in any case ends here with one fixed message. Rows added before the
            ' failure stay in _elementi, RowCount is not updated, the reselect is skipped, and
            ' opmSet is closed here if that case left it open.
            opmSet.Close()
            ' The dialog shows the same fixed text for every failure, and ex is not read. The grid
            ' keeps its cleared columns and the old row count.
            MsgBox("Greska!!!")
        End Try

    End Sub
#End Region

End Class
