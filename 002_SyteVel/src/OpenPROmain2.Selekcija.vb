' Supports selection on the main form by linking the tree of work elements, the group combo and
' the elements grid. PopuniKombo fills cmb_grp_prof with UredjeniPar items: fitting groups for
' fitting and opening work elements, and profile groups for all other elements. The Selektovano*
' helpers read the current combo or grid choice back as an ID or text, and return -1 or an empty
' string when nothing is selected. SelektujTreeNode stores the work element in izabrano before
' selecting its node, so PopuniKombo sees the new element when it runs. ProveriTipProfila tests
' whether a profile type id contains one named profile type.
Imports VB = Microsoft.VisualBasic
Imports OpenPRO
Imports LorroDor.Common

Partial Public Class OpenPROmain2
	Inherits LocalizedForm

       'funkcija za proveru da li je profil tipa naveden u parametrima
       'stabilnije od onog tako sto se funkcije pozivaju
       'za druge profile i predajeu id_tip_prof.. nemoze to.. hehe
       Public Shared Function ProveriTipProfila(ByVal id_tip_prof As Integer, ByVal tip As Integer) As Boolean
           ' Holds the numeric code of the requested profile type, and stays 0 when tip matches
           ' none of the cases below.
           Dim ret As Integer
           Dim res As Boolean
           Dim brojnik As Integer
           ' Each TipProfila value is resolved to its code by looking up its type name through
           ' deklaracije.VratiTipProfilaLong.
           Select Case tip
               Case TipProfila.ram
                   ret = deklaracije.VratiTipProfilaLong("RAM")
               Case TipProfila.krilo
                   ret = deklaracije.VratiTipProfilaLong("KRILO")
               Case TipProfila.stub
                   ret = deklaracije.VratiTipProfilaLong("STUB")
               Case TipProfila.preckica
                   ret = deklaracije.VratiTipProfilaLong("PRECKICA")
               Case TipProfila.lstub
                   ret = deklaracije.VratiTipProfilaLong("LSTUB")
               Case TipProfila.spojnica
                   ret = deklaracije.VratiTipProfilaLong("SPOJNICA")
               Case TipProfila.adapter
                   ret = deklaracije.VratiTipProfilaLong("ADAPTER")
               Case TipProfila.produzetak
                   ret = deklaracije.VratiTipProfilaLong("PRODUZETAK")
               Case TipProfila.vkutija
                   ret = deklaracije.VratiTipProfilaLong("V_KUTIJA")
               Case TipProfila.vpodela
                   ret = deklaracije.VratiTipProfilaLong("V_PODELA")
               Case TipProfila.kutija
                   ret = deklaracije.VratiTipProfilaLong("KUTIJA")
               Case TipProfila.jvodjica
                   ret = deklaracije.VratiTipProfilaLong("1_VODJICA")
               Case TipProfila.dvodjica
                   ret = deklaracije.VratiTipProfilaLong("2_VODJICA")

               Case TipProfila.lamelica
                   ret = deklaracije.VratiTipProfilaLong("LAMELICA")
               Case TipProfila.plamelica
                   ret = deklaracije.VratiTipProfilaLong("P_LAMELICA")
               Case TipProfila.voklagija
                   ret = deklaracije.VratiTipProfilaLong("V_OKLAGIJA")
               Case TipProfila.spojnicakutije
                   ret = deklaracije.VratiTipProfilaLong("SPOJNICA_KUTIJE")

           End Select
           Try
               ' Floating division followed by Int floors the quotient. For example, with ret = 4
               ' and id_tip_prof = 13, 13 / 4 = 3.25 gives 3, and with id_tip_prof = 9 the result
               ' is 2.
               brojnik = Int(id_tip_prof / ret)
               If brojnik = 1 Then
                   res = True
               Else
                   ' An odd floored quotient counts as a match. When ret is a power of two, this
                   ' is the same as testing that bit in id_tip_prof: 13 (8+4+1) matches code 4,
                   ' while 9 (8+1) does not.
                   If brojnik Mod 2 = 1 Then
                       res = True
                   Else
                       res = False
                   End If
               End If
           Catch e As Exception
               ' Reached, for example, when ret is 0: the division yields infinity or NaN, and
               ' converting that to Integer throws, so the result is False.
               Console.WriteLine("Profil nije nadjen!!!")
               res = False
           End Try

           Return res
       End Function
       'dodato da bi se posle modifikacije okova lista osvezava png
       'a ne selektuje prvi nod i vrati na pocetne setup parametre
       Public Sub OsveziListuBezKomba()
           ' Re-runs the tree selection handler on the node that is already selected, so the view
           ' reloads for the same work element.
           TreeView1_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(Me.TreeView1.SelectedNode))
       End Sub

       Public Sub SelektujKombo()
           ' Calls the combo change handler directly, so its work runs even when the selected
           ' index has not changed.
           cmb_grp_prof_SelectedIndexChanged(Me, New System.EventArgs)
       End Sub

       Public Function SelektovanoUKombu() As Integer
           Dim ret As Integer = -1
           If cmb_grp_prof.SelectedIndex > -1 Then
               ' Drugi is the group ID that PopuniKombo stored in each item.
               ret = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
           End If

           Return ret
       End Function
       Public Function SelektovaniTekstUKombu() As String
           Dim ret As String = String.Empty
           If cmb_grp_prof.SelectedIndex > -1 Then
               ret = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Prvi.ToString()
           End If

           Return ret
       End Function

       Public Function SelektovanoUListi() As Integer
           Dim ret As Integer = -1
           If DataGridView_elementi.SelectedRows.Count > 0 Then
               ' Uses the grid row index as an index into _elementi, so the grid rows must stay in
               ' the same order as that list.
               ret = _elementi.Item(DataGridView_elementi.SelectedRows(0).Index).ID
           End If

           Return ret
       End Function
       Public Function SelektovaniTekstUListi() As String
           Dim ret As String = String.Empty
           If DataGridView_elementi.SelectedRows.Count > 0 Then
               ' Takes the first data column of the first selected row.
               ret = _elementi.Item(DataGridView_elementi.SelectedRows(0).Index).GetData(0)

               If DataGridView_elementi.SelectedRows.Count = 3 Then
                   ret = ret + " - " + _elementi.Item(DataGridView_elementi.SelectedRows(0).Index).GetData(0)
               End If
           End If

           Return ret
       End Function

       Public Sub SelektujTreeNode(ByRef re As RADNI_ELEMENT)

           ' Set before selecting the node, so handlers triggered by the new selection see this
           ' work element.
           izabrano = re

           Dim ptr As TreeNode = Nothing
           ' Searches each root subtree and selects only the first match. If no node matches, the
           ' tree selection is left unchanged.
           For Each n As TreeNode In TreeView1.Nodes
               ptr = NadjiNode(n, re)
               If Not ptr Is Nothing Then
                   TreeView1.SelectedNode = ptr
                   Exit For
               End If
           Next

       End Sub
       ''' <summary>
       ''' Rebuilds the group combo for the current izabrano and restores the remembered group, or
       ''' selects the first entry when no group is remembered.
       ''' </summary>
       Public Sub PopuniKombo()

           cmb_grp_prof.Items.Clear()

           Select Case izabrano

               ' These work elements all pick from fitting groups, so they share one branch with
               ' its own label and query.
               Case OpenPROmain2.RADNI_ELEMENT.RE_OKOVI_VRSTE, OpenPROmain2.RADNI_ELEMENT.RE_OKOVI_POJED_DEO, OpenPROmain2.RADNI_ELEMENT.RE_OKOVI_IZVODJENJA, OpenPROmain2.RADNI_ELEMENT.RE_OKOVI_GRUPA_DELOVA, OpenPROmain2.RADNI_ELEMENT.RE_OKOVI_SETOVI, OpenPROmain2.RADNI_ELEMENT.RE_PRIDRUZIVANJE_BOJE_OKOVI, OpenPROmain2.RADNI_ELEMENT.RE_OTV_KIP, OpenPROmain2.RADNI_ELEMENT.RE_OTV_KKIP, OpenPROmain2.RADNI_ELEMENT.RE_OTV_OD, OpenPROmain2.RADNI_ELEMENT.RE_OTV_OL, OpenPROmain2.RADNI_ELEMENT.RE_OTV_ONL, OpenPROmain2.RADNI_ELEMENT.RE_OTV_OND, OpenPROmain2.RADNI_ELEMENT.RE_OTV_PKOL, OpenPROmain2.RADNI_ELEMENT.RE_OTV_PKOD, OpenPROmain2.RADNI_ELEMENT.RE_OTV_KOL, OpenPROmain2.RADNI_ELEMENT.RE_OTV_KOD, OpenPROmain2.RADNI_ELEMENT.RE_OTV_KNL, OpenPROmain2.RADNI_ELEMENT.RE_OTV_KND, OpenPROmain2.RADNI_ELEMENT.RE_OTV_HL, OpenPROmain2.RADNI_ELEMENT.RE_OTV_HD, OpenPROmain2.RADNI_ELEMENT.RE_OTV_NO, OpenPROmain2.RADNI_ELEMENT.RE_RASTER_OKOVA, OpenPROmain2.RADNI_ELEMENT.RE_OTV_PV, OpenPROmain2.RADNI_ELEMENT.RE_OTV_PH, OpenPROmain2.RADNI_ELEMENT.RE_OTV_KLV
                   'case grupa okova
                   lbl_grp_prof.Text = deklaracije.Prevedi(281)
                   ' strSQL and opmSet are shared form members. The recordset is closed again
                   ' below before it can be reused.
                   strSQL = "SELECT ID_GRP_OK AS ID, NAZIV_GRP_OK AS NAZIV FROM GRP_OK ORDER BY NAZIV_GRP_OK"
                   opmSet.Open(strSQL, MainFrame.DefInstance.conn)

                   With opmSet

                       ' Checking BOF and EOF first skips MoveFirst on an empty result, which
                       ' leaves the combo empty.
                       If Not .BOF And Not .EOF Then
                           .MoveFirst()
                           Do
                               cmb_grp_prof.Items.Add(New UredjeniPar(.Fields("NAZIV").Value, Integer.Parse(.Fields("ID").Value)))
                               .MoveNext()
                           Loop While Not .EOF
                       End If

                   End With

                   opmSet.Close()

                   ' Restores the remembered fitting group when one is stored. If that ID is no
                   ' longer in the list, nothing is selected.
                   If id_radne_grp_ok <> -1 Then

                       For Each k As UredjeniPar In cmb_grp_prof.Items
                           If k.Drugi = id_radne_grp_ok Then
                               cmb_grp_prof.SelectedItem = k
                               Exit For
                           End If
                       Next

                   Else

                       ' Falls back to the first group, if any, so the combo never starts with no
                       ' selection when it has items.
                       If cmb_grp_prof.Items.Count > 0 Then
                           cmb_grp_prof.SelectedIndex = 0
                       End If

                   End If

               Case Else

                   'ostali slucajevi
                   lbl_grp_prof.Text = deklaracije.Prevedi(56)
                   ' Profile groups are listed in whatever order the query returns them, since
                   ' this query has no ORDER BY.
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

                   ' Uses the same restore-or-first rule as above, but with the remembered profile
                   ' group id_radne_grp_prof.
                   If id_radne_grp_prof <> -1 Then

                       For Each k As UredjeniPar In cmb_grp_prof.Items
                           If k.Drugi = id_radne_grp_prof Then
                               cmb_grp_prof.SelectedItem = k
                               Exit For
                           End If
                       Next

                   Else

                       If cmb_grp_prof.Items.Count > 0 Then
                           cmb_grp_prof.SelectedIndex = 0
                       End If

                   End If
           End Select
       End Sub

End Class
