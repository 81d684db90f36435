' Reloads the editing grid whenever the user picks a node in the tree, so the grid lists the rows
' of the table that node stands for. The node's Tag selects a case that sets which action buttons
' are shown, builds the grid columns, and reads one table through the shared ADODB recordset
' opmSet into the _elementi list of DbItem objects. After the case runs, the list is sorted and
' the grid is given one row per item, so grid row i lines up with _elementi(i). The row that was
' selected before the switch is then looked up again by ID. Any failure closes the recordset and
' shows a message.
Imports LorroDor.Common
Imports ADODB

Partial Public Class OpenPROmain2
    Inherits LocalizedForm

#Region "Popunjavanje tree-view i data-grid-view"

    ''' <summary>
    ''' Works entirely through form fields (izabrano, strSQL, opmSet, _elementi and the width stores
    ''' sirine_kolona_mod1, sirine_kolona_mod2 and sirine_kolona_mod3), which it reads or overwrites
    ''' on every selection.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As TreeViewEventArgs) Handles TreeView1.AfterSelect

        Try

            ' AfterSelect can also be raised with the Collapse or Expand actions. Those skip the
            ' reload, but the MasterReset call after this block still runs for them.
            If e.Action = TreeViewAction.ByKeyboard Or e.Action = TreeViewAction.ByMouse Or e.Action = TreeViewAction.Unknown Then

#Region "Ono sve ostalo u ovoj fcji"

                ' Captured before _elementi is cleared below, because after that the old item and
                ' its ID can no longer be reached through the grid index.
                Dim selektovaniElement As DbItem = Nothing

                If DataGridView_elementi.SelectedRows.Count > 0 Then

                    ' Grid row indexes match _elementi positions, so the selected row index is
                    ' used directly as the list index.
                    selektovaniElement = _elementi(DataGridView_elementi.SelectedRows(0).Index)

                End If

                ' Scratch buffer reused by every case; only slots 0 to 4 are ever written. Each
                ' DbItem takes its ID straight from the field, so row(0) is written but never
                ' passed on.
                Dim row As String() = New String(5) {}

                ' The node's Tag is compared against RADNI_ELEMENT values. It is kept in the form
                ' field izabrano, which drives the Select Case below.
                izabrano = e.Node.Tag

                ' The group box is hidden only for the RE_NISTA node. Every other node shows it,
                ' including nodes that fall to Case Else.
                GroupBox1.Visible = Not (izabrano = RADNI_ELEMENT.RE_NISTA)

                ' Runs while the previous list's columns still exist, before Columns.Clear removes
                ' them. The new columns then take their widths from the sirine_kolona arrays.
                SacuvajSirineKolona()

                ' These four are disabled on every switch, whichever case runs. The cases only set
                ' their visibility, so a button made visible there still starts greyed out.
                btn_promeni.Enabled = False
                btn_obrisi.Enabled = False
                btn_boja.Enabled = False
                btn_kopiranje.Enabled = False

                Dim node As TreeNode = e.Node


                ' A collapsed parent is expanded to show its children; a node without children is
                ' left as it is.
                If node.Nodes.Count > 0 AndAlso Not node.IsExpanded Then
                    node.Expand()
                End If

                ' Columns and list are rebuilt from nothing for each selection, so no column from
                ' the previous table carries over into the new layout. Every row gets the fixed
                ' height of 17.
                DataGridView_elementi.Columns.Clear()
                DataGridView_elementi.RowTemplate.Height = 17

                'Ovo sam morao da dodam da bi selektovani element ostao selektovan pri premestanju rekorda!!!
                _elementi.Clear()

                Dim col As System.Windows.Forms.DataGridViewColumn

                '1. ako se pozove izabrano "nista"

                Select Case izabrano

                    ' RE_NISTA hides every action button and the profile group picker. It shows a
                    ' single empty column and runs no query, so the list stays empty.
                    Case RADNI_ELEMENT.RE_NISTA
                        btn_novi.Visible = False
                        btn_promeni.Visible = False
                        btn_obrisi.Visible = False
                        btn_boja.Visible = False
                        btn_kopiranje.Visible = False
                        btn_sadrzaj.Visible = False

                        lbl_grp_prof.Visible = False
                        cmb_grp_prof.Visible = False

                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(244)
                        col.ReadOnly = True
                        col.Width = sirine_kolona_mod1
                        DataGridView_elementi.Columns.Add(col)

                    ' For colours, the query leaves out the row with ID_BOJE 0, so that row never
                    ' appears in the list and cannot be selected here.
                    Case RADNI_ELEMENT.RE_BOJA
                        btn_novi.Visible = True
                        btn_promeni.Visible = True
                        btn_obrisi.Visible = True
                        btn_boja.Visible = False
                        btn_kopiranje.Visible = False
                        btn_sadrzaj.Visible = False

                        lbl_grp_prof.Visible = False
                        cmb_grp_prof.Visible = False

                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(244)
                        col.ReadOnly = True
                        col.Width = sirine_kolona_mod1

                        DataGridView_elementi.Columns.Add(col)

                        ' Only this case sets a sort mode on a column. The order shown at load
                        ' still comes from the _elementi sort after the Select.
                        DataGridView_elementi.Columns(0).SortMode = DataGridViewColumnSortMode.Automatic

                        strSQL = "SELECT * FROM BOJE WHERE ID_BOJE <> 0 ORDER BY IME_BOJE"
                        ' Uses the connection held by MainFrame.DefInstance. opmSet is shared by
                        ' all cases and must be closed before the next Open, which is why every
                        ' case calls Close right after its loop.
                        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                        With opmSet
                            ' The guard is needed because Do ... Loop Until only tests after the
                            ' first pass, which would read fields of an empty set. With zero rows
                            ' the list stays empty and the grid ends with RowCount 0.
                            If Not .BOF And Not .EOF Then
                                .MoveFirst()
                                Do
                                    row(0) = .Fields("ID_BOJE").Value
                                    row(1) = .Fields("IME_BOJE").Value

                                    _elementi.Add(New DbItem(.Fields("ID_BOJE").Value, row(1)))

                                    .MoveNext()
                                Loop Until .EOF
                            End If
                        End With
                        opmSet.Close()

                    ' RE_RADNA_MESTA adds a second column filled from OPIS. It shows btn_sadrzaj
                    ' with caption Prevedi(1060), but disabled.
                    Case RADNI_ELEMENT.RE_RADNA_MESTA
                        btn_novi.Visible = True
                        btn_promeni.Visible = True
                        btn_obrisi.Visible = True
                        btn_boja.Visible = False
                        btn_kopiranje.Visible = False
                        btn_sadrzaj.Visible = True
                        btn_sadrzaj.Enabled = False
                        btn_sadrzaj.Text = Prevedi(1060)

                        lbl_grp_prof.Visible = False
                        cmb_grp_prof.Visible = False

                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(244)
                        col.ReadOnly = True
                        col.Width = sirine_kolona_mod2(0)
                        DataGridView_elementi.Columns.Add(col)

                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(1071)
                        col.ReadOnly = True
                        col.Width = sirine_kolona_mod2(1)
                        DataGridView_elementi.Columns.Add(col)

                        strSQL = "SELECT * FROM RADNA_MESTA ORDER BY NAZIV"
                        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                        With opmSet
                            If Not .BOF And Not .EOF Then
                                .MoveFirst()
                                Do
                                    row(0) = .Fields("ID_RADNOG_MESTA").Value
                                    row(1) = .Fields("NAZIV").Value
                                    row(2) = .Fields("OPIS").Value

                                    _elementi.Add(New DbItem(.Fields("ID_RADNOG_MESTA").Value, row(1), row(2)))

                                    .MoveNext()
                                Loop Until .EOF
                            End If
                        End With
                        opmSet.Close()

                    ' RE_SERIJA_PROFILA offers copying (btn_kopiranje is visible) and shows only
                    ' the name column from GRP_PROF.
                    Case RADNI_ELEMENT.RE_SERIJA_PROFILA
                        btn_novi.Visible = True
                        btn_promeni.Visible = True
                        btn_obrisi.Visible = True
                        btn_boja.Visible = False
                        btn_kopiranje.Visible = True
                        btn_sadrzaj.Visible = False

                        lbl_grp_prof.Visible = False
                        cmb_grp_prof.Visible = False

                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(244)
                        col.ReadOnly = True
                        col.Width = sirine_kolona_mod1
                        DataGridView_elementi.Columns.Add(col)

                        strSQL = "SELECT * FROM GRP_PROF ORDER BY IME_GRP_PROF"
                        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                        With opmSet
                            If Not .BOF And Not .EOF Then
                                .MoveFirst()
                                Do
                                    row(0) = .Fields("ID_GRP_PROF").Value
                                    row(1) = .Fields("IME_GRP_PROF").Value

                                    _elementi.Add(New DbItem(.Fields("ID_GRP_PROF").Value, row(1)))

                                    .MoveNext()
                                Loop Until .EOF
                            End If
                        End With
                        opmSet.Close()

                    ' RE_STAKLO shows a single name column from STAKLO, with new, change and
                    ' delete offered.
                    Case RADNI_ELEMENT.RE_STAKLO
                        btn_novi.Visible = True
                        btn_promeni.Visible = True
                        btn_obrisi.Visible = True
                        btn_boja.Visible = False
                        btn_kopiranje.Visible = False
                        btn_sadrzaj.Visible = False
                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(244)
                        col.ReadOnly = True
                        col.Width = sirine_kolona_mod1
                        DataGridView_elementi.Columns.Add(col)

                        lbl_grp_prof.Visible = False
                        cmb_grp_prof.Visible = False
                        strSQL = "SELECT * FROM  STAKLO ORDER BY NAZIV_STAKLA"
                        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                        With opmSet
                            If Not .BOF And Not .EOF Then
                                .MoveFirst()
                                Do
                                    row(0) = .Fields("ID_STAKLA").Value
                                    row(1) = .Fields("NAZIV_STAKLA").Value

                                    _elementi.Add(New DbItem(.Fields("ID_STAKLA").Value, row(1)))

                                    .MoveNext()
                                Loop Until .EOF
                            End If
                        End With
                        opmSet.Close()

                    ' RE_GRUPA_TROSKOVA hides delete, so rows here can only be added or changed.
                    ' Its four columns follow the comments ime, procenat, otpad and uvecanje.
                    Case RADNI_ELEMENT.RE_GRUPA_TROSKOVA
                        btn_novi.Visible = True
                        btn_promeni.Visible = True
                        btn_obrisi.Visible = False
                        btn_boja.Visible = False
                        btn_kopiranje.Visible = False
                        btn_sadrzaj.Visible = False

                        'ime
                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(616)
                        col.ReadOnly = True
                        col.Width = sirine_kolona_mod3(0)
                        DataGridView_elementi.Columns.Add(col)

                        'procenat
                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(318)
                        col.ReadOnly = True
                        col.Width = sirine_kolona_mod3(1)
                        DataGridView_elementi.Columns.Add(col)

                        'otpad
                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(617)
                        col.ReadOnly = True
                        ' This third column takes sirine_kolona_mod3(3) and the fourth takes
                        ' sirine_kolona_mod3(2). Any change to the width store must keep that
                        ' index pairing.
                        col.Width = sirine_kolona_mod3(3)
                        DataGridView_elementi.Columns.Add(col)

                        'uvecanje
                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(618)
                        col.ReadOnly = True
                        col.Width = sirine_kolona_mod3(2)
                        DataGridView_elementi.Columns.Add(col)

                        lbl_grp_prof.Visible = False
                        cmb_grp_prof.Visible = False

                        ' The SQL orders by ID_GRUPE, but the Data_1 sort after the Select decides
                        ' the order the user sees.
                        strSQL = "SELECT * FROM RABATNE_GRUPE ORDER BY ID_GRUPE"
                        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                        With opmSet
                            If Not .BOF And Not .EOF Then
                                .MoveFirst()
                                Do
                                    ' Each field is turned into a string here. The three ratio
                                    ' fields are scaled by 100 for display: a stored PROCENAT of
                                    ' 0.25 becomes "25". The decimal separator follows the current
                                    ' culture.
                                    row(0) = .Fields("ID_GRUPE").Value.ToString
                                    row(1) = .Fields("NAZIV").Value.ToString
                                    row(2) = (.Fields("PROCENAT").Value * 100).ToString
                                    row(3) = (.Fields("OTPAD").Value * 100).ToString
                                    row(4) = (.Fields("DODATAK").Value * 100).ToString

                                    _elementi.Add(New DbItem(.Fields("ID_GRUPE").Value, row(1), row(2), row(3), row(4)))

                                    .MoveNext()
                                Loop Until .EOF
                            End If
                        End With
                        opmSet.Close()

                    ' RE_OKOVI_GRUPA shows a name column and a second column from SIFRA_GRP_OK,
                    ' read from GRP_OK, with copying offered as for RE_SERIJA_PROFILA.
                    Case RADNI_ELEMENT.RE_OKOVI_GRUPA
                        btn_novi.Visible = True
                        btn_promeni.Visible = True
                        btn_obrisi.Visible = True
                        btn_boja.Visible = False
                        btn_kopiranje.Visible = True
                        btn_sadrzaj.Visible = False
                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(244)
                        col.ReadOnly = True
                        col.Width = sirine_kolona_mod2(0)
                        DataGridView_elementi.Columns.Add(col)
                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(245)
                        col.ReadOnly = True
                        col.Width = sirine_kolona_mod2(1)
                        DataGridView_elementi.Columns.Add(col)

                        lbl_grp_prof.Visible = False
                        cmb_grp_prof.Visible = False

                        strSQL = "SELECT * FROM GRP_OK ORDER BY NAZIV_GRP_OK"
                        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                        With opmSet
                            If Not .BOF And Not .EOF Then
                                .MoveFirst()
                                Do
                                    row(0) = .Fields("ID_GRP_OK").Value
                                    row(1) = .Fields("NAZIV_GRP_OK").Value
                                    row(2) = .Fields("SIFRA_GRP_OK").Value

                                    _elementi.Add(New DbItem(.Fields("ID_GRP_OK").Value, row(1), row(2)))

                                    .MoveNext()
                                Loop Until .EOF
                            End If
                        End With
                        opmSet.Close()

                    ' RE_OBRADA uses the same two-column layout as the case above, filled from
                    ' NAZIV_OBRADE and SIFRA_OBRADE.
                    Case RADNI_ELEMENT.RE_OBRADA 'Obrade
                        btn_novi.Visible = True
                        btn_promeni.Visible = True
                        btn_obrisi.Visible = True
                        btn_boja.Visible = False
                        btn_kopiranje.Visible = False
                        btn_sadrzaj.Visible = False

                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(244)
                        col.ReadOnly = True
                        col.Width = sirine_kolona_mod2(0)
                        DataGridView_elementi.Columns.Add(col)

                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(245)
                        col.ReadOnly = True
                        col.Width = sirine_kolona_mod2(1)
                        DataGridView_elementi.Columns.Add(col)

                        lbl_grp_prof.Visible = False
                        cmb_grp_prof.Visible = False

                        strSQL = "SELECT * FROM OBRADE ORDER BY NAZIV_OBRADE"
                        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                        With opmSet
                            If Not .BOF And Not .EOF Then
                                .MoveFirst()
                                Do
                                    row(0) = .Fields("ID_OBRADE").Value
                                    row(1) = .Fields("NAZIV_OBRADE").Value
                                    row(2) = .Fields("SIFRA_OBRADE").Value

                                    _elementi.Add(New DbItem(.Fields("ID_OBRADE").Value, row(1), row(2)))

                                    .MoveNext()
                                Loop Until .EOF
                            End If
                        End With
                        opmSet.Close()

                    ' RE_KONVERZIJA_SERIJE offers only change. The list holds every GRP_PROF row,
                    ' each with a flag column.
                    Case RADNI_ELEMENT.RE_KONVERZIJA_SERIJE
                        btn_novi.Visible = False
                        btn_promeni.Visible = True
                        btn_obrisi.Visible = False
                        btn_boja.Visible = False
                        btn_kopiranje.Visible = False
                        btn_sadrzaj.Visible = False

                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(56)
                        col.ReadOnly = True
                        col.Width = sirine_kolona_mod2(0)
                        DataGridView_elementi.Columns.Add(col)

                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(1200)
                        col.ReadOnly = True
                        col.Width = sirine_kolona_mod2(1)
                        DataGridView_elementi.Columns.Add(col)

                        lbl_grp_prof.Visible = False
                        cmb_grp_prof.Visible = False

                        ' The LEFT JOIN keeps every GRP_PROF row even when SISTEMI_ZA_KONVERZIJU
                        ' has no match, and for such rows ID_KONVERZIJA comes back as DBNull. If
                        ' SISTEMI_ZA_KONVERZIJU holds two rows for one ID_GRP_PROF, that series is
                        ' returned twice and the list gets two items with the same ID.
                        strSQL = "SELECT GRP_PROF.ID_GRP_PROF, GRP_PROF.IME_GRP_PROF, SISTEMI_ZA_KONVERZIJU.ID_GRP_PROF as ID_KONVERZIJA "
                        strSQL += "FROM GRP_PROF LEFT JOIN SISTEMI_ZA_KONVERZIJU ON GRP_PROF.ID_GRP_PROF = SISTEMI_ZA_KONVERZIJU.ID_GRP_PROF"

                        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                        With opmSet
                            If Not .BOF And Not .EOF Then
                                .MoveFirst()
                                Do
                                    row(0) = .Fields("ID_GRP_PROF").Value
                                    row(1) = .Fields("IME_GRP_PROF").Value
                                    ' A DBNull join result picks Prevedi(1202), and a matching
                                    ' series picks Prevedi(1201). IIf evaluates both Prevedi calls
                                    ' on every row, whichever result is kept.
                                    row(2) = IIf(IsDBNull(.Fields("ID_KONVERZIJA").Value), Prevedi(1202), Prevedi(1201))


                                    _elementi.Add(New DbItem(.Fields("ID_GRP_PROF").Value, row(1), row(2)))

                                    .MoveNext()
                                Loop Until .EOF
                            End If
                        End With

                        opmSet.Close()

                    ' Same layout and logic as RE_KONVERZIJA_SERIJE, but the flag comes from
                    ' ROLETNE_ZA_KONVERZIJU, with the same duplicate behaviour for repeated IDs.
                    Case RADNI_ELEMENT.RE_KONVERZIJA_ROLETNE
                        btn_novi.Visible = False
                        btn_promeni.Visible = True
                        btn_obrisi.Visible = False
                        btn_boja.Visible = False
                        btn_kopiranje.Visible = False
                        btn_sadrzaj.Visible = False

                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(56)
                        col.ReadOnly = True
                        col.Width = sirine_kolona_mod2(0)
                        DataGridView_elementi.Columns.Add(col)

                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(1200)
                        col.ReadOnly = True
                        col.Width = sirine_kolona_mod2(1)
                        DataGridView_elementi.Columns.Add(col)

                        lbl_grp_prof.Visible = False
                        cmb_grp_prof.Visible = False

                        strSQL = "SELECT GRP_PROF.ID_GRP_PROF, GRP_PROF.IME_GRP_PROF, ROLETNE_ZA_KONVERZIJU.ID_GRP_PROF AS ID_KONVERZIJA "
                        strSQL += "FROM GRP_PROF LEFT JOIN ROLETNE_ZA_KONVERZIJU ON GRP_PROF.ID_GRP_PROF = ROLETNE_ZA_KONVERZIJU.ID_GRP_PROF"

                        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                        With opmSet
                            If Not .BOF And Not .EOF Then
                                .MoveFirst()
                                Do
                                    row(0) = .Fields("ID_GRP_PROF").Value
                                    row(1) = .Fields("IME_GRP_PROF").Value
                                    row(2) = IIf(IsDBNull(.Fields("ID_KONVERZIJA").Value), Prevedi(1202), Prevedi(1201))

                                    _elementi.Add(New DbItem(.Fields("ID_GRP_PROF").Value, row(1), row(2)))

                                    .MoveNext()
                                Loop Until .EOF
                            End If
                        End With

                        opmSet.Close()

                    ' RE_KRITERIJUMI_GRUPISANJA shows btn_sadrzaj with caption Prevedi(1282).
                    ' Unlike the other cases that show it, this one never sets Enabled, so the
                    ' button keeps whatever state it had before.
                    Case RADNI_ELEMENT.RE_KRITERIJUMI_GRUPISANJA
                        btn_novi.Visible = True
                        btn_promeni.Visible = True
                        btn_obrisi.Visible = True
                        btn_boja.Visible = False
                        btn_kopiranje.Visible = False

                        btn_sadrzaj.Visible = True

                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(56)
                        col.ReadOnly = True
                        col.Width = sirine_kolona_mod1
                        DataGridView_elementi.Columns.Add(col)

                        lbl_grp_prof.Visible = False
                        cmb_grp_prof.Visible = False

                        btn_sadrzaj.Text = Prevedi(1282)

                        ' The row with ID_UD_GRUPE 0 is left out, in the same way as ID_BOJE 0 for
                        ' colours.
                        strSQL = "SELECT ID_UD_GRUPE, NAZIV FROM USER_DEFINED_GRUPE WHERE ID_UD_GRUPE <> 0 ORDER BY NAZIV ASC"
                        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                        With opmSet
                            If Not .BOF And Not .EOF Then
                                .MoveFirst()
                                Do
                                    row(0) = .Fields("ID_UD_GRUPE").Value
                                    row(1) = .Fields("NAZIV").Value

                                    _elementi.Add(New DbItem(.Fields("ID_UD_GRUPE").Value, row(1)))

                                    .MoveNext()
                                Loop Until .EOF
                            End If
                        End With

                        opmSet.Close()

                    ' RE_SIROVINA shows name and SIFRA columns from SIROVINE. btn_sadrzaj is shown
                    ' disabled under caption Prevedi(1347).
                    Case RADNI_ELEMENT.RE_SIROVINA
                        btn_novi.Visible = True
                        btn_promeni.Visible = True
                        btn_obrisi.Visible = True
                        btn_boja.Visible = False
                        btn_kopiranje.Visible = False
                        btn_sadrzaj.Visible = True
                        btn_sadrzaj.Enabled = False
                        btn_sadrzaj.Text = Prevedi(1347)

                        lbl_grp_prof.Visible = False
                        cmb_grp_prof.Visible = False

                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(244)
                        col.ReadOnly = True
                        col.Width = sirine_kolona_mod2(0)
                        DataGridView_elementi.Columns.Add(col)

                        col = New DataGridViewTextBoxColumn
                        col.Name = Prevedi(245)
                        col.ReadOnly = True
                        col.Width = sirine_kolona_mod2(1)
                        DataGridView_elementi.Columns.Add(col)

                        strSQL = "SELECT * FROM SIROVINE ORDER BY NAZIV"
                        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                        With opmSet
                            If Not .BOF And Not .EOF Then
                                .MoveFirst()
                                Do
                                    row(0) = .Fields("ID_SIROVINE").Value
                                    row(1) = .Fields("NAZIV").Value
                                    row(2) = .Fields("SIFRA").Value

                                    _elementi.Add(New DbItem(.Fields("ID_SIROVINE").Value, row(1), row(2)))

                                    .MoveNext()
                                Loop Until .EOF
                            End If
                        End With

                        opmSet.Close()

                    ' Any other tag shows the profile group picker and hands over to PopuniKombo.
                    ' This case adds no columns or items itself, and _elementi is already empty
                    ' when it starts.
                    Case Else 'sve ostalo
                        lbl_grp_prof.Visible = True
                        cmb_grp_prof.Visible = True

                        PopuniKombo()

                End Select



                ' Sorting comes after the case and before RowCount, so that grid index i and list
                ' index i stay the same item. It replaces the SQL ORDER BY of each case as the
                ' final order.
                _elementi.Sort = "Data_1 ASC"
                ' No cell values are written in this method; the grid only learns how many rows
                ' there are. An empty list gives RowCount 0.
                DataGridView_elementi.RowCount = _elementi.Count
                DataGridView_elementi.Update()

                ' Reselection matches by ID alone. After moving to another list, a row whose ID
                ' equals the old one is selected, and if none matches the grid keeps its default
                ' selection.
                If Not IsNothing(selektovaniElement) Then

                    For i As Integer = 0 To _elementi.Count - 1

                        If _elementi(i).ID = selektovaniElement.ID Then

                            DataGridView_elementi.Rows(i).Selected = True
                            ' Setting CurrentCell to column 0 moves the current row along with the
                            ' highlight and scrolls that row into view.
                            DataGridView_elementi.CurrentCell = DataGridView_elementi.Rows(i).Cells(0)

                            Exit For

                        End If

                    Next

                End If
#End Region

            End If


            ' Runs after every AfterSelect, including the expand and collapse actions that skipped
            ' the reload.
            XFindBox1.MasterReset()

        Catch ex As Exception
            ' Closes the shared recordset so that the next selection can open it again. The user
            ' sees only a generic message, and the exception details are not shown.
            opmSet.Close()
            MsgBox("Greska!")
        End Try


    End Sub

#End Region


End Class
