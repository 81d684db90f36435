' Form partial class for a profile system: it fills a glass list and preselects entries from the
' database, enables copying once a list entry is picked, and keeps groups of combo boxes in step
' with each other. When one combo changes, the others are set to the matching value. Before the
' code sets their indexes, it detaches the event handlers on those combos and reattaches them
' afterwards. Items throughout are UredjeniPar pairs, matched by their Drugi value.
Partial Friend Class Sistemi_kr
    Inherits LocalizedForm

    Private Sub PopuniStakla(ByVal id_sis_krila As Integer)
        Dim i As Integer
        'Napuni lstu sa staklima
        lst_stakla.Items.Clear()
        ' The glass list is filtered by the id_grp_prof field, not by the id_sis_krila parameter.
        ' The parameter is used only by the second query below.
        strSQL = "SELECT ID_SIS_STAKLA, NAZIV_SIS_STAKLA FROM SIS_STAKLO WHERE ID_GRP_PROF = " & id_grp_prof
        SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
        With SistemiSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    unos = .Fields("NAZIV_SIS_STAKLA").Value.ToString
                    ' The second pair value holds the glass id. The selection pass below compares
                    ' against it.
                    lst_stakla.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_sis_stakla").Value))))
                    .MoveNext()
                Loop
            End If
        End With
        SistemiSet.Close()

        'selektuje ako neko ima to staklo
        strSQL = "SELECT * FROM KRILA_STAKLA WHERE ID_SIS_KRILO = " & id_sis_krila
        SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
        With SistemiSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    For i = 0 To lst_stakla.Items.Count - 1
                        If Integer.Parse(CStr(.Fields("id_sis_stakla").Value)) = CType(lst_stakla.Items(i), UredjeniPar).Drugi Then
                            lst_stakla.SetSelected(i, True)
                        End If
                    Next
                    .MoveNext()
                Loop
            End If
        End With
        SistemiSet.Close()
    End Sub

    ''' <summary>
    ''' The copy button is only ever enabled here. An empty selection leaves its state unchanged.
    ''' </summary>
    Private Sub lst_sis_SelectedIndexChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles lst_sis.SelectedIndexChanged
        'If selektovan iz liste (dogadjaj)
        If lst_sis.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        btnKopiraj.Enabled = True
    End Sub

    ''' <summary>
    ''' Gives every other combo in combo_list the item whose Drugi matches the sender's selected
    ''' item. If no item matches, that combo keeps its current selection.
    ''' </summary>
    Private Sub AutomatskaSelekcijaProfila(ByRef selector_combo As Object)
        Dim i, j, k, selector_index As Integer
        Dim selector_item As UredjeniPar

        selector_index = -1

        'nalazi indeks combo objekta koji je selektovan
        Const MAX_NUM_OF_CONTROL_ELEMENTS As Integer = 5
        ' If the sender is not found among the searched entries, selector_index stays -1. Every
        ' combo from 0 to 5, the sender included, is then processed.
        For i = 0 To combo_list.Length - 2
            If selector_combo Is combo_list(i) Then
                'set the selector_index
                selector_index = i
                Exit For
            End If
        Next

        'If selektovani item FALSE na svim Controlima 
        If selector_combo.SelectedIndex < 0 Then
            Exit Sub
        End If

        'nalazi trenutno selektovan element combo kontrola
        selector_item = selector_combo.SelectedItem

        'pronalazi i selektuje iste iteme na ostalim kontrolama
        For k = 0 To MAX_NUM_OF_CONTROL_ELEMENTS
            If (k <> selector_index) Then
                For j = 0 To combo_list(k).Items.Count - 1
                    If CType(combo_list(k).Items(j), UredjeniPar).Drugi = selector_item.Drugi Then
                        combo_list(k).SelectedIndex = j
                        Exit For
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Propagates one combo's index to related combos. The target indexes depend on which combo
    ''' changed and on the polozaji table.
    ''' </summary>
    Private Sub AutomatskoPopunjavanje(ByRef combo As Object)
        Const MAX_NUM_OF_CONTROL_ELEMENTS As Integer = 7
        Dim i, selected_thing, selector_index As Integer
        Dim USPRAVNO As Boolean = True
        selector_index = -1
        'If selektovani item FALSE na svim Controlima 
        selected_thing = CType(combo, ComboBox).SelectedIndex
        ' Finding the sender here means it is one of the wing combos. Otherwise the else branch
        ' treats it as one of the two lst combos.
        For i = 0 To combo_list_krila.Length - 2
            If combo_list_krila(i) Is combo Then
                'set the selector_index
                selector_index = i
                Exit For
            End If
        Next
        USPRAVNO = Not (selector_index = -1)
        If USPRAVNO = True Then
            ' Setting SelectedIndex below raises SelectedIndexChanged. Detaching these eight
            ' handlers keeps them from running while the indexes are copied.
            RemoveHandler go_le.SelectedIndexChanged, AddressOf go_le_SelectedIndexChanged
            RemoveHandler le_go.SelectedIndexChanged, AddressOf le_go_SelectedIndexChanged
            RemoveHandler le_do.SelectedIndexChanged, AddressOf le_do_SelectedIndexChanged
            RemoveHandler do_le.SelectedIndexChanged, AddressOf do_le_SelectedIndexChanged
            RemoveHandler do_de.SelectedIndexChanged, AddressOf do_de_SelectedIndexChanged
            RemoveHandler de_do.SelectedIndexChanged, AddressOf de_do_SelectedIndexChanged
            RemoveHandler de_go.SelectedIndexChanged, AddressOf de_go_SelectedIndexChanged
            RemoveHandler go_de.SelectedIndexChanged, AddressOf go_de_SelectedIndexChanged
            ' Only indexes 1 to 4 change anything. Any other index, including -1, falls through,
            ' and the handlers are simply reattached.
            Select Case selected_thing
                Case 1
                    For i = 0 To MAX_NUM_OF_CONTROL_ELEMENTS
                        combo_list_krila(i).SelectedIndex = selected_thing
                    Next
                Case 2
                    ' Senders 0, 3, 4 and 7 read column 1 of polozaji. The rest read column 2.
                    If selector_index = 0 Or selector_index = 3 Or selector_index = 4 Or selector_index = 7 Then
                        For i = 0 To MAX_NUM_OF_CONTROL_ELEMENTS
                            combo_list_krila(i).SelectedIndex = polozaji(i, 1)
                        Next
                    Else
                        For i = 0 To MAX_NUM_OF_CONTROL_ELEMENTS
                            combo_list_krila(i).SelectedIndex = polozaji(i, 2)
                        Next
                    End If
                Case 3, 4
                    ' Example: choosing index 3 on combo 0 gives index 3 to each combo i whose
                    ' polozaji(i, 2) is 3, and index 2 to all other combos.
                    If selector_index = 0 Or selector_index = 3 Or selector_index = 4 Or selector_index = 7 Then
                        For i = 0 To MAX_NUM_OF_CONTROL_ELEMENTS
                            If polozaji(i, 2) = 3 Then
                                combo_list_krila(i).SelectedIndex = selected_thing
                            Else
                                combo_list_krila(i).SelectedIndex = 2
                            End If
                        Next
                    Else
                        For i = 0 To MAX_NUM_OF_CONTROL_ELEMENTS
                            If polozaji(i, 1) = 3 Then
                                combo_list_krila(i).SelectedIndex = selected_thing
                            Else
                                combo_list_krila(i).SelectedIndex = 2
                            End If
                        Next
                    End If
            End Select
            AddHandler go_le.SelectedIndexChanged, AddressOf go_le_SelectedIndexChanged
            AddHandler le_go.SelectedIndexChanged, AddressOf le_go_SelectedIndexChanged
            AddHandler le_do.SelectedIndexChanged, AddressOf le_do_SelectedIndexChanged
            AddHandler do_le.SelectedIndexChanged, AddressOf do_le_SelectedIndexChanged
            AddHandler do_de.SelectedIndexChanged, AddressOf do_de_SelectedIndexChanged
            AddHandler de_do.SelectedIndexChanged, AddressOf de_do_SelectedIndexChanged
            AddHandler de_go.SelectedIndexChanged, AddressOf de_go_SelectedIndexChanged
            AddHandler go_de.SelectedIndexChanged, AddressOf go_de_SelectedIndexChanged
        Else
            RemoveHandler lst_go.SelectedIndexChanged, AddressOf kombo_lstuba_SelectedIndexChanged
            RemoveHandler lst_do.SelectedIndexChanged, AddressOf kombo_lstuba_SelectedIndexChanged
            ' Both lst combos, the sender included, receive the same index while their handler is
            ' detached.
            For i = 0 To 1
                combo_list_lstubovi(i).SelectedIndex = selected_thing
            Next
            AddHandler lst_go.SelectedIndexChanged, AddressOf kombo_lstuba_SelectedIndexChanged
            AddHandler lst_do.SelectedIndexChanged, AddressOf kombo_lstuba_SelectedIndexChanged
        End If
    End Sub

    Private Sub kombo_lstuba_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_go.SelectedIndexChanged, lst_do.SelectedIndexChanged
        ' Linking runs only while the joining checkbox is ticked and the kopiranje flag is off.
        If XCheckBox_spajanja.Checked = True And kopiranje = False Then
            AutomatskoPopunjavanje(sender)
        End If
    End Sub
End Class
