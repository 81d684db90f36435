' Deletes the database records behind the row selected in DataGridView_elementi, after a
' confirmation prompt, with the statements chosen by the current value of izabrano. The selected
' row's position indexes _elementi, whose item supplies the record ID and, for some kinds, its
' display text through GetData(0). Each branch builds DELETE or UPDATE text by concatenating that
' ID into strSQL and runs it through the shared ADODB command komandaCom on
' MainFrame.DefInstance.conn, clearing rows in linked tables as well as the main row. Several
' branches wrap their statements in a connection transaction and roll back when the connection's
' Errors collection is non-empty. Most finish by calling NapraviLockFajl with code 2 and a
' message, then refreshing through OsveziListuBezKomba, the group combo's selection handler or
' SelektujKombo.
#Region "Imports"

Imports SyteVel.Language
Imports ADODB
Imports SyteVel.SifarniciForm
#End Region

Partial Public Class OpenPROmain2
    Inherits LocalizedForm

    ''' <summary>
    ''' Runs when btn_obrisi is clicked. The branch is picked by izabrano, which is set elsewhere on
    ''' the form; the grid selection only tells which element of that kind is removed. Statements
    ''' inside a branch run one after another on the same command object, so a later statement sees
    ''' what an earlier one in the same branch already deleted.
    ''' </summary>
    Private Sub btn_obrisi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_obrisi.Click
        ' Every branch reads SelectedRows.Item(0), which needs at least one selected row, so with
        ' no selection the click is ignored. With several rows selected, only the first entry of
        ' SelectedRows is handled.
        If DataGridView_elementi.SelectedRows.Count = 0 Then Return

        Dim idRadnogElementa As Integer


        ' This is the row's position in the grid, not a database key. It is used as an index into
        ' _elementi, so the code relies on the grid rows being in the same order as _elementi. The
        ' database key comes from _elementi.Item(idRadnogElementa).ID in each branch.
        idRadnogElementa = DataGridView_elementi.SelectedRows.Item(0).Index

        Select Case izabrano

            ' No statements here, so the click has no effect while no working element is chosen.
            Case RADNI_ELEMENT.RE_NISTA

            ' Deletion is handed to the brisanje_boje dialog, given the element ID and its first
            ' displayed column. ShowDialog blocks until the dialog closes, and the list is
            ' refreshed afterwards whatever the dialog did.
            Case RADNI_ELEMENT.RE_BOJA
                Dim forma_brisanje_boje As New SyteVel.brisanje_boje(_elementi.Item(idRadnogElementa).ID, _elementi.Item(idRadnogElementa).GetData(0))
                forma_brisanje_boje.ShowDialog()
                OsveziListuBezKomba()

            ' Removes a whole GRP_PROF entry identified by idGrpProf, clearing rows in many tables
            ' that refer to the group through ID_GRP_PROF before and after the GRP_PROF row
            ' itself.
            Case RADNI_ELEMENT.RE_SERIJA_PROFILA
                Dim idGrpProf As Integer
                idGrpProf = _elementi.Item(idRadnogElementa).ID
                ' OkCancel prompt: only Ok runs the deletes; Cancel or closing the box leaves the
                ' data unchanged.
                If MsgBox(Prevedi(111), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    ' IZVODJENJA_SISTEMA rows carry a TIP_SISTEMA code telling which table
                    ' ID_SISTEMA points into; the four statements here pair 0 with SIS_RAM, 1 with
                    ' SIS_KRILO, 2 with SIS_STAKLO and 3 with SIS_ROLETNE. They use subqueries on
                    ' those tables, so they must run while those tables still hold the group's
                    ' rows. Example: with idGrpProf = 7 this statement removes every
                    ' IZVODJENJA_SISTEMA row with TIP_SISTEMA 0 whose ID_SISTEMA is an ID_SIS_RAM
                    ' of group 7.
                    strSQL = "DELETE FROM IZVODJENJA_SISTEMA WHERE TIP_SISTEMA = 0 AND "
                    strSQL = strSQL & "ID_SISTEMA IN (SELECT ID_SIS_RAM FROM SIS_RAM "
                    strSQL = strSQL & "WHERE ID_GRP_PROF = " & idGrpProf & ")"
                    ' The connection is assigned again before each Execute, so each statement sets
                    ' up the shared command itself instead of depending on what an earlier branch
                    ' or helper left in it.
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    strSQL = "DELETE FROM IZVODJENJA_SISTEMA WHERE TIP_SISTEMA = 1 AND "
                    strSQL = strSQL & "ID_SISTEMA IN (SELECT ID_SIS_KRILO FROM SIS_KRILO "
                    strSQL = strSQL & "WHERE ID_GRP_PROF = " & idGrpProf & ")"
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    strSQL = "DELETE FROM IZVODJENJA_SISTEMA WHERE TIP_SISTEMA = 2 AND "
                    strSQL = strSQL & "ID_SISTEMA IN (SELECT ID_SIS_STAKLA FROM SIS_STAKLO "
                    strSQL = strSQL & "WHERE ID_GRP_PROF = " & idGrpProf & ")"
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    strSQL = "DELETE FROM IZVODJENJA_SISTEMA WHERE TIP_SISTEMA = 3 AND "
                    strSQL = strSQL & "ID_SISTEMA IN (SELECT ID_SIS_ROLETNE FROM SIS_ROLETNE "
                    strSQL = strSQL & "WHERE ID_GRP_PROF = " & idGrpProf & ")"
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    ' Once the per-system rows are gone, the group's own IZVODJENJA rows are
                    ' removed, matched directly by ID_GRP_PROF.
                    strSQL = "DELETE FROM IZVODJENJA WHERE ID_GRP_PROF = " & idGrpProf
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    'Obrisi i podatke o izvodjenju roletni na profilima
                    strSQL = "DELETE FROM IZVODJENJA_ROLETNE WHERE ID_GRP_PROF = " & idGrpProf
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    ' This comes after the TIP_SISTEMA = 2 statement above, which needed these
                    ' SIS_STAKLO rows for its subquery; moving it earlier would leave those
                    ' IZVODJENJA_SISTEMA rows behind.
                    strSQL = "DELETE * FROM SIS_STAKLO "
                    strSQL = strSQL & "WHERE ID_GRP_PROF = " & idGrpProf
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()


                    ' PRID_DOD_EL rows are matched by joining to GL_PROF on ID_GL_PROF and
                    ' filtering on GL_PROF.ID_GRP_PROF. GL_PROF rows are not deleted in this
                    ' branch, so the same join still finds them for the UD_GL_PROF statement
                    ' further down.
                    strSQL = "DELETE PRID_DOD_EL.* "
                    strSQL = strSQL & "FROM PRID_DOD_EL INNER JOIN GL_PROF ON PRID_DOD_EL.ID_GL_PROF = GL_PROF.ID_GL_PROF "
                    strSQL = strSQL & "WHERE GL_PROF.ID_GRP_PROF = " & idGrpProf
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    ' Same join pattern through OPREME: OPREMA_DOD_EL rows belonging to any OPREME
                    ' row of the group are removed, while the OPREME rows themselves are left by
                    ' this branch.
                    strSQL = "DELETE OPREMA_DOD_EL.* "
                    strSQL = strSQL & "FROM OPREME INNER JOIN OPREMA_DOD_EL ON OPREME.ID_OPREME = OPREMA_DOD_EL.ID_OPREME "
                    strSQL = strSQL & "WHERE OPREME.ID_GRP_PROF = " & idGrpProf
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    ' The group row itself. The OPERACIJE delete that follows matches on
                    ' ID_GRP_PROF alone, so it does not depend on GRP_PROF still existing.
                    strSQL = "DELETE FROM GRP_PROF WHERE ID_GRP_PROF = " & idGrpProf
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    ' OPERACIJE rows of the group are removed by their own ID_GRP_PROF column,
                    ' with no join needed.
                    strSQL = "DELETE FROM OPERACIJE WHERE ID_GRP_PROF = " & idGrpProf
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    ' The three UD_ tables are each reached through a join to their parent table
                    ' (GL_PROF, DOD_PROF, KITLAJSNA), which carries ID_GRP_PROF; the parent rows
                    ' stay, which is what lets these joins still find the group's children.
                    strSQL = "DELETE UD_GL_PROF.* FROM UD_GL_PROF INNER JOIN GL_PROF ON (UD_GL_PROF.ID_GL_PROF = GL_PROF.ID_GL_PROF) " & _
                             "WHERE GL_PROF.ID_GRP_PROF = " & idGrpProf
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    strSQL = "DELETE UD_DOD_PROF.* FROM UD_DOD_PROF INNER JOIN DOD_PROF ON (UD_DOD_PROF.ID_DOD_PROF = DOD_PROF.ID_DOD_PROF) " & _
                            "WHERE DOD_PROF.ID_GRP_PROF = " & idGrpProf
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    strSQL = "DELETE UD_KITLAJSNA.* FROM UD_KITLAJSNA INNER JOIN KITLAJSNA ON (UD_KITLAJSNA.ID_KITLAJSNE = KITLAJSNA.ID_KITLAJSNE) " & _
                            "WHERE KITLAJSNA.ID_GRP_PROF = " & idGrpProf
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    ' The message is the Prevedi(220) text followed by the text currently selected
                    ' in the OpenPro list; every NapraviLockFajl call in this handler passes 2 as
                    ' the first argument. OsveziListuBezKomba then refreshes the list.
                    NapraviLockFajl(2, Prevedi(220) & MainFrame.DefInstance.OpenPro.SelektovaniTekstUListi)
                    OsveziListuBezKomba()
                End If

            ' A single FOLIJE row is removed. Afterwards the group combo's selection handler is
            ' called directly with a new EventArgs, rerunning it for the current combo selection
            ' as if the selection had just changed.
            Case RADNI_ELEMENT.RE_FOLIJE
                If MsgBox(Prevedi(1139), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    strSQL = "DELETE * FROM FOLIJE WHERE ID_FOLIJE = " & _elementi.Item(idRadnogElementa).ID
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    NapraviLockFajl(2, "Brisanje folije " & MainFrame.DefInstance.OpenPro.SelektovaniTekstUListi)
                    cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)
                End If

            ' Deletes one IZVODJENJA row and then every IZVODJENJA_SISTEMA row with the same
            ' ID_IZVODJENJA, so no system row keeps a reference to the removed execution.
            Case RADNI_ELEMENT.RE_IZVODJENJE_PROFILA
                If MsgBox(Prevedi(107), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    strSQL = "DELETE * FROM IZVODJENJA WHERE ID_IZVODJENJA = " & _elementi.Item(idRadnogElementa).ID
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    ' Keyed by ID_IZVODJENJA only, without TIP_SISTEMA, so links from every system
                    ' type are removed together.
                    strSQL = "DELETE * FROM IZVODJENJA_SISTEMA WHERE ID_IZVODJENJA = " & _elementi.Item(idRadnogElementa).ID
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    NapraviLockFajl(2, Prevedi(216) & MainFrame.DefInstance.OpenPro.SelektovaniTekstUListi)
                    cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)
                End If

            ' Only the TEZ_GRUPE row is removed; no other table is touched in this branch.
            Case RADNI_ELEMENT.RE_TEZINSKA_GRUPA
                Dim idTezGrupe As Integer
                idTezGrupe = _elementi.Item(idRadnogElementa).ID
                If MsgBox(Prevedi(1010), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    strSQL = "DELETE * FROM TEZ_GRUPE WHERE ID_TG = " & idTezGrupe
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    NapraviLockFajl(2, Prevedi(1005) & MainFrame.DefInstance.OpenPro.SelektovaniTekstUListi)
                    cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)
                End If


            ' The prompt here is a fixed string instead of a Prevedi text, and no NapraviLockFajl
            ' call follows, only the list refresh.
            Case RADNI_ELEMENT.RE_SIROVINA
                Dim idSirovine As Integer

                idSirovine = _elementi.Item(idRadnogElementa).ID

                If MsgBox("Brisanje sirovina! Da li ste sigurni?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                    ' String.Format builds the same kind of text as concatenation elsewhere;
                    ' CommandText is set before the connection, and an ADODB Command accepts these
                    ' two settings in either order.
                    strSQL = String.Format("DELETE * FROM SIROVINE WHERE ID_SIROVINE = {0}", idSirovine)
                    komandaCom.CommandText = strSQL
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.Execute()

                    OsveziListuBezKomba()

                End If

            ' Removes one STAKLO row after its dependent rows are handled by ObrisiOpremeZaStaklo.
            Case RADNI_ELEMENT.RE_STAKLO
                Dim idStakla As Integer
                idStakla = _elementi.Item(idRadnogElementa).ID
                If MsgBox(Prevedi(120), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    ' ObrisiOpremeZaStaklo runs first, while the STAKLO row still exists, and the
                    ' STAKLO row is deleted only after it returns.
                    ObrisiOpremeZaStaklo(idStakla)
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = "DELETE FROM STAKLO WHERE ID_STAKLA = " & idStakla
                    komandaCom.Execute()

                    NapraviLockFajl(2, Prevedi(229) & MainFrame.DefInstance.OpenPro.SelektovaniTekstUListi)
                    OsveziListuBezKomba()
                End If

            ' YesNo prompt: only No stops the branch, so Yes runs the delete. No NapraviLockFajl
            ' call follows, only OsveziListuBezKomba.
            Case RADNI_ELEMENT.RE_RADNA_MESTA
                If MsgBox(Prevedi(1069), MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.No Then Exit Sub
                strSQL = "DELETE * FROM RADNA_MESTA WHERE ID_RADNOG_MESTA = " & _elementi.Item(idRadnogElementa).ID
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()

                OsveziListuBezKomba()


            ' Removes a SIS_GUMA entry inside one transaction. References to it in GL_PROF (two
            ' slots) and SIS_STAKLO (ID_GUME_SPOLJA and ID_GUME_UNUTRA) are reset to 0 together
            ' with their matching PREP_ column before SIS_GUMA and the attached-element rows are
            ' deleted.
            Case RADNI_ELEMENT.RE_GUMA
                Dim idGume As Integer
                idGume = _elementi.Item(idRadnogElementa).ID
                If MsgBox(Prevedi(112), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                    ' Each step below treats any entry in Errors as failure, so the collection is
                    ' cleared first; a leftover entry from an earlier call would otherwise roll
                    ' back this deletion at the first check.
                    MainFrame.DefInstance.conn.Errors.Clear()
                    MainFrame.DefInstance.conn.BeginTrans()

                    ' Example: with idGume = 9, a GL_PROF row with ID_GUME1 = 9 ends with ID_GUME1
                    ' = 0 and PREP_GUME1 = 0. ID_GUME2 is handled by the next statement, so a row
                    ' using 9 in both slots is cleared in both.
                    strSQL = "UPDATE GL_PROF SET ID_GUME1 = 0, PREP_GUME1 = 0 WHERE ID_GUME1 = " & idGume
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    ' Rolls back every statement run on the connection since BeginTrans and leaves
                    ' the handler without lock-file call or refresh; the same check follows each
                    ' statement in this branch.
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    strSQL = "UPDATE GL_PROF SET ID_GUME2 = 0, PREP_GUME2 = 0 WHERE ID_GUME2 = " & idGume
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    strSQL = "UPDATE SIS_STAKLO SET ID_GUME_SPOLJA = 0, PREP_GUME_SPOLJA = 0 WHERE ID_GUME_SPOLJA = " & idGume
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If


                    strSQL = "UPDATE SIS_STAKLO SET ID_GUME_UNUTRA = 0, PREP_GUME_UNUTRA = 0 WHERE ID_GUME_UNUTRA = " & idGume
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    strSQL = "DELETE FROM SIS_GUMA WHERE ID_GUME = " & idGume
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    ' TIP_DOD_EL = 4 limits the match to entries of this kind, since ID_DOD_EL
                    ' alone is also used with other codes in this handler: 0 goes with GL_PROF IDs
                    ' and 6 with DOD_PROF IDs.
                    strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_DOD_EL = " & idGume
                    strSQL = strSQL & " AND TIP_DOD_EL = 4"
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    strSQL = "DELETE FROM OPREMA_DOD_EL WHERE ID_DOD_EL = " & idGume
                    strSQL = strSQL & " AND TIP_DOD_EL = 4"
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If


                    ' NapraviLockFajl and the combo handler run before CommitTrans, while the
                    ' transaction on MainFrame.DefInstance.conn is still open.
                    NapraviLockFajl(2, Prevedi(221) & MainFrame.DefInstance.OpenPro.SelektovaniTekstUListi)
                    cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)
                    MainFrame.DefInstance.conn.CommitTrans()
                End If

            ' Inside one transaction: ObrisiOpremeZaKitlasjnu, then the KITLAJSNA row, then its
            ' UD_KITLAJSNA rows.
            Case RADNI_ELEMENT.RE_KITLAJSNA
                Dim idKitlajsne As Integer
                idKitlajsne = _elementi.Item(idRadnogElementa).ID
                If MsgBox(Prevedi(113), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    MainFrame.DefInstance.conn.Errors.Clear()
                    MainFrame.DefInstance.conn.BeginTrans()

                    ' Called after BeginTrans, so whatever it runs on the same connection is part
                    ' of this transaction and is undone by the rollback below.
                    ObrisiOpremeZaKitlasjnu(idKitlajsne)
                    strSQL = "DELETE FROM KITLAJSNA WHERE ID_KITLAJSNE = " & idKitlajsne
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    strSQL = "DELETE FROM UD_KITLAJSNA WHERE ID_KITLAJSNE = " & idKitlajsne
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    ' Errors is checked once, after both deletes, so an error from either
                    ' statement rolls back all steps since BeginTrans together.
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If


                    NapraviLockFajl(2, Prevedi(222) & MainFrame.DefInstance.OpenPro.SelektovaniTekstUListi)
                    cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)
                    MainFrame.DefInstance.conn.CommitTrans()
                End If

            ' Handed to the brisanje_ojacanja dialog with the working group id_radne_grp_prof and
            ' the element ID; ShowDialog blocks until the dialog closes.
            Case RADNI_ELEMENT.RE_OJACANJE
                Dim forma_brisanje_ojacanja As New SyteVel.brisanje_ojacanja(id_radne_grp_prof, _elementi.Item(idRadnogElementa).ID)
                forma_brisanje_ojacanja.ShowDialog()

            ' Both enum values are handled the same way: the DOD_PROF row, its PRID_DOD_EL and
            ' OPREMA_DOD_EL entries marked with TIP_DOD_EL = 6, and its UD_DOD_PROF rows.
            Case RADNI_ELEMENT.RE_DOD_PROF_PROFILA, RADNI_ELEMENT.RE_DOD_PROF_ROLETNI
                Dim idDodProfila As Integer
                idDodProfila = _elementi.Item(idRadnogElementa).ID
                If MsgBox(Prevedi(110), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    strSQL = "DELETE FROM DOD_PROF WHERE ID_DOD_PROF = " & idDodProfila
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    ' TIP_DOD_EL = 6 keeps this from removing entries of other kinds that happen
                    ' to share the same ID_DOD_EL value.
                    strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_DOD_EL = " & idDodProfila
                    strSQL = strSQL & " AND TIP_DOD_EL = 6"
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    strSQL = "DELETE FROM OPREMA_DOD_EL WHERE ID_DOD_EL = " & idDodProfila
                    strSQL = strSQL & " AND TIP_DOD_EL = 6"
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    strSQL = "DELETE FROM UD_DOD_PROF WHERE ID_DOD_PROF = " & idDodProfila
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    NapraviLockFajl(2, Prevedi(219) & MainFrame.DefInstance.OpenPro.SelektovaniTekstUListi)
                    cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)
                End If

            ' Every enum value listed here is treated as a GL_PROF row and removed by ID_GL_PROF
            ' through one shared branch.
            Case RADNI_ELEMENT.RE_PROFILI_PROFILA, RADNI_ELEMENT.RE_PROFIL_RAM, RADNI_ELEMENT.RE_PROFIL_KRILO, _
            RADNI_ELEMENT.RE_PROFIL_LSTUB, RADNI_ELEMENT.RE_PROFIL_STUB, RADNI_ELEMENT.RE_PROFIL_SPOJNICA, _
            RADNI_ELEMENT.RE_PROFIL_PRODUZETAK, RADNI_ELEMENT.RE_PROFIL_ADAPTER, RADNI_ELEMENT.RE_PROFILI_ROLETNI, _
            RADNI_ELEMENT.RE_ROLETNA_KUTIJA, RADNI_ELEMENT.RE_ROLETNA_VODJICA, RADNI_ELEMENT.RE_ROLETNA_LAMELICA, _
            RADNI_ELEMENT.RE_ROLETNA_SPOJNICA

                Dim idGlavnogProfila As Integer
                idGlavnogProfila = _elementi.Item(idRadnogElementa).ID

                ' -1 stays when no GL_PROF row matches, so a missing row does not stop the branch;
                ' only a stored ID_TIP_PROF equal to Integer.MaxValue does. Example: ID_TIP_PROF =
                ' 3 gives tipProfila = 3, which passes the check below.
                Dim tipProfila As Integer
                tipProfila = -1
                strSQL = "SELECT ID_TIP_PROF FROM GL_PROF WHERE ID_GL_PROF = " & idGlavnogProfila
                ' The shared recordset opmSet is opened, read and closed within this branch,
                ' leaving it closed for the next Open call; the field value is turned to text and
                ' parsed back to Integer.
                opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                With opmSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        tipProfila = Integer.Parse(CStr(.Fields("id_tip_prof").Value))
                    End If
                End With
                opmSet.Close()

                ' A profile whose stored type equals Integer.MaxValue is refused with the
                ' Prevedi(975) message, before any confirmation prompt is shown.
                If tipProfila = Integer.MaxValue Then
                    MsgBox(Prevedi(975), MsgBoxStyle.OkOnly, Nothing)
                    Exit Sub
                End If

                ' The confirmation is asked only after the type check, so a refused profile never
                ' reaches this prompt.
                If MsgBox(Prevedi(114), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                    ' ObrisiIzvodjenjaOpremeZaProfil runs before any delete; when it returns False
                    ' the handler leaves, and GL_PROF and its related rows stay.
                    If Not ObrisiIzvodjenjaOpremeZaProfil(idGlavnogProfila) Then
                        Exit Sub

                    End If

                    strSQL = "DELETE FROM GL_PROF WHERE ID_GL_PROF = " & idGlavnogProfila
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    ' First of two PRID_DOD_EL cleanups: this one removes rows where the profile
                    ' is the attached element (TIP_DOD_EL = 0).
                    strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_DOD_EL = " & idGlavnogProfila
                    strSQL = strSQL & " AND TIP_DOD_EL = 0"
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    ' The second removes rows attached to the profile through ID_GL_PROF, whatever
                    ' their TIP_DOD_EL.
                    strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_GL_PROF = " & idGlavnogProfila
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    strSQL = "DELETE FROM OPREMA_DOD_EL WHERE ID_DOD_EL = " & idGlavnogProfila
                    strSQL = strSQL & " AND TIP_DOD_EL = 0"
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    ' Then the profile's UD_GL_PROF and SIROVINE_PROFILA rows, both keyed by
                    ' ID_GL_PROF.
                    strSQL = "DELETE FROM UD_GL_PROF WHERE ID_GL_PROF = " & idGlavnogProfila
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    strSQL = "DELETE FROM SIROVINE_PROFILA WHERE ID_GL_PROF = " & idGlavnogProfila
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    NapraviLockFajl(2, Prevedi(223) & MainFrame.DefInstance.OpenPro.SelektovaniTekstUListi)
                    cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)
                End If

            ' Only SIS_SPR rows whose ID_GL_PROF equals the selected ID are removed; the GL_PROF
            ' row is not deleted in this branch.
            Case RADNI_ELEMENT.RE_PROFIL_PRECKICA
                Dim idPreckice As Integer
                idPreckice = _elementi.Item(idRadnogElementa).ID

                If MsgBox(Prevedi(116), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = "DELETE FROM SIS_SPR WHERE ID_GL_PROF = " & idPreckice
                    komandaCom.Execute()

                    NapraviLockFajl(2, Prevedi(225) & MainFrame.DefInstance.OpenPro.SelektovaniTekstUListi)
                    cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)
                End If

            ' The OPREME row, then its OPREMA_DOD_EL and DORADE_ROLETNE rows, all keyed by the
            ' same ID_OPREME.
            Case RADNI_ELEMENT.RE_OPREMA
                If MsgBox(Prevedi(108), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    strSQL = "DELETE * FROM OPREME WHERE ID_OPREME = " & _elementi.Item(idRadnogElementa).ID
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    strSQL = "DELETE * FROM OPREMA_DOD_EL WHERE ID_OPREME = " & _elementi.Item(idRadnogElementa).ID
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    strSQL = "DELETE * FROM DORADE_ROLETNE WHERE ID_OPREME = " & _elementi.Item(idRadnogElementa).ID
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    NapraviLockFajl(2, Prevedi(217) & MainFrame.DefInstance.OpenPro.SelektovaniTekstUListi)
                    cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)
                End If

            ' YesNo prompt; No leaves the handler, anything else deletes the OBRADE row.
            Case RADNI_ELEMENT.RE_OBRADA
                If MsgBox(Prevedi(833), MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.No Then Exit Sub

                strSQL = "DELETE * FROM OBRADE WHERE ID_OBRADE = " & _elementi.Item(idRadnogElementa).ID
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                ' The name comes from GetData(0) before OsveziListuBezKomba runs, so it is still
                ' the deleted row's text.
                NapraviLockFajl(2, Prevedi(830) + " " + _elementi.Item(idRadnogElementa).GetData(0))
                OsveziListuBezKomba()

            ' Removes a SIS_KITLAJSNA entry, the SIS_STAKLO rows that point to it through
            ' ID_KIT_LAJSNE, and its SIS_DOD rows marked with TIP_SISTEMA = 3.
            Case RADNI_ELEMENT.RE_KONSTRUKCIJA_KITLASJNI
                Dim idSisKitlajsne As Integer
                idSisKitlajsne = _elementi.Item(idRadnogElementa).ID
                If MsgBox(Prevedi(117), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = "DELETE FROM SIS_KITLAJSNA WHERE ID_SIS_KITLAJSNE = " & idSisKitlajsne
                    komandaCom.Execute()

                    ' Only CommandText changes here; komandaCom keeps the connection assigned just
                    ' above.
                    komandaCom.CommandText = "DELETE FROM SIS_STAKLO WHERE ID_KIT_LAJSNE = " & idSisKitlajsne
                    komandaCom.Execute()

                    strSQL = "DELETE FROM SIS_DOD WHERE ID_SISTEMA = " & idSisKitlajsne
                    strSQL = strSQL + " AND TIP_SISTEMA = 3"
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    NapraviLockFajl(2, Prevedi(226) & MainFrame.DefInstance.OpenPro.SelektovaniTekstUListi)
                    cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)
                End If

            ' Same three-table pattern as the SIS_RAM and SIS_KRILO branches below: the system
            ' row, its IZVODJENJA_SISTEMA rows and its SIS_DOD rows, with TIP_SISTEMA = 2 for
            ' SIS_STAKLO in both linked tables.
            Case RADNI_ELEMENT.RE_KONSTRUKCIJA_STAKLO
                Dim idSisStakla As Integer
                idSisStakla = _elementi.Item(idRadnogElementa).ID
                If MsgBox(Prevedi(109), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    strSQL = "DELETE FROM SIS_STAKLO WHERE ID_SIS_STAKLA = " & idSisStakla
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    ' TIP_SISTEMA = 2 restricts the match to SIS_STAKLO links, since ID_SISTEMA
                    ' values of other system tables may equal idSisStakla.
                    komandaCom.CommandText = "DELETE FROM IZVODJENJA_SISTEMA WHERE ID_SISTEMA = " & idSisStakla & " AND TIP_SISTEMA = 2"
                    komandaCom.Execute()

                    strSQL = "DELETE FROM SIS_DOD WHERE ID_SISTEMA = " & idSisStakla
                    strSQL = strSQL + " AND TIP_SISTEMA = 2"
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    NapraviLockFajl(2, Prevedi(218) & MainFrame.DefInstance.OpenPro.SelektovaniTekstUListi)
                    cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)
                End If

            ' TIP_SISTEMA = 0 marks SIS_RAM rows in both IZVODJENJA_SISTEMA and SIS_DOD, matching
            ' the codes used in the GRP_PROF deletion above.
            Case RADNI_ELEMENT.RE_KONSTRUKCIJA_RAM
                Dim idSisRama As Integer
                idSisRama = _elementi.Item(idRadnogElementa).ID
                If MsgBox(Prevedi(119), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = "DELETE FROM SIS_RAM WHERE ID_SIS_RAM = " & idSisRama
                    komandaCom.Execute()

                    komandaCom.CommandText = "DELETE FROM IZVODJENJA_SISTEMA WHERE ID_SISTEMA = " & idSisRama & " AND TIP_SISTEMA = 0"
                    komandaCom.Execute()

                    strSQL = "DELETE FROM SIS_DOD WHERE ID_SISTEMA = " & idSisRama
                    strSQL = strSQL + " AND TIP_SISTEMA = 0"
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    NapraviLockFajl(2, Prevedi(228) & MainFrame.DefInstance.OpenPro.SelektovaniTekstUListi)
                    cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)
                End If

            ' TIP_SISTEMA = 1 marks SIS_KRILO rows in both IZVODJENJA_SISTEMA and SIS_DOD.
            Case RADNI_ELEMENT.RE_KONSTRUKCIJA_KRILO
                Dim idSisKrila As Integer
                idSisKrila = _elementi.Item(idRadnogElementa).ID
                If MsgBox(Prevedi(118), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = "DELETE FROM SIS_KRILO WHERE ID_SIS_KRILO = " & idSisKrila
                    komandaCom.Execute()

                    komandaCom.CommandText = "DELETE FROM IZVODJENJA_SISTEMA WHERE ID_SISTEMA = " & idSisKrila & " AND TIP_SISTEMA = 1"
                    komandaCom.Execute()

                    strSQL = "DELETE FROM SIS_DOD WHERE ID_SISTEMA = " & idSisKrila
                    strSQL = strSQL + " AND TIP_SISTEMA = 1"
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    NapraviLockFajl(2, Prevedi(227) & MainFrame.DefInstance.OpenPro.SelektovaniTekstUListi)
                    cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)

                End If

            ' Only IZVODJENJA_ROLETNE is touched, matched by ID_IZVODJENJA.
            Case RADNI_ELEMENT.RE_IZVODJENJE_ROLETNI

                If MsgBox(Prevedi(106), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    strSQL = "DELETE * FROM IZVODJENJA_ROLETNE WHERE ID_IZVODJENJA = " & _elementi.Item(idRadnogElementa).ID
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    NapraviLockFajl(2, Prevedi(215) & MainFrame.DefInstance.OpenPro.SelektovaniTekstUListi)
                    cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)
                End If

            ' One DORADE_POZICIJE row by ID_DORADE; no NapraviLockFajl call, only the combo
            ' handler refresh.
            Case RADNI_ELEMENT.RE_DORADE_POZICIJE

                If MsgBox(Prevedi(1232), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    strSQL = "DELETE * FROM DORADE_POZICIJE WHERE ID_DORADE = " & _elementi.Item(idRadnogElementa).ID
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)
                End If

            ' Same flow as above for one DORADE_ROLETNE row.
            Case RADNI_ELEMENT.RE_DORADA_ROLETNE

                If MsgBox(Prevedi(1091), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    strSQL = "DELETE * FROM DORADE_ROLETNE WHERE ID_DORADE = " & _elementi.Item(idRadnogElementa).ID
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)
                End If

            ' YesNo prompt, then a single RASTER_ROLETNE row by ID_RASTERA; no NapraviLockFajl
            ' call.
            Case RADNI_ELEMENT.RE_RASTER_CENA_ROL

                If MsgBox(Prevedi(1089), MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.No Then Exit Sub
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = "DELETE * FROM RASTER_ROLETNE WHERE ID_RASTERA =  " & _elementi.Item(idRadnogElementa).ID
                komandaCom.Execute()
                cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)

            ' Same flow for RASTER_POZICIJE.
            Case RADNI_ELEMENT.RE_RASTER_CENA_POZICIJE

                If MsgBox(Prevedi(1231), MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.No Then Exit Sub
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = "DELETE * FROM RASTER_POZICIJE WHERE ID_RASTERA =  " & _elementi.Item(idRadnogElementa).ID
                komandaCom.Execute()
                cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)

            ' A SIS_ROLETNE entry refers to three GL_PROF rows through ID_VIRT_KUTIJE,
            ' ID_VIRT_PODELE and ID_VIRT_OKLAGIJE. These are read before anything is deleted, and
            ' the SIS_ROLETNE row itself goes last.
            Case RADNI_ELEMENT.RE_KONSTRUKCIJA_ROLETNI

                Dim idVirtKutije As Integer
                Dim idVirtOklagije As Integer
                Dim idVirtPodele As Integer

                If MsgBox(Prevedi(105), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then


                    ' The extra ID_GRP_PROF = id_radne_grp_prof filter means a SIS_ROLETNE row of
                    ' another group gives no result; the three IDs then keep their Integer default
                    ' of 0 and the deletes below run with 0.
                    strSQL = "SELECT ID_VIRT_PODELE, ID_VIRT_KUTIJE, ID_VIRT_OKLAGIJE " & _
                                "FROM SIS_ROLETNE WHERE ID_SIS_ROLETNE = " & _elementi.Item(idRadnogElementa).ID
                    strSQL = strSQL & " AND ID_GRP_PROF = " & id_radne_grp_prof
                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            idVirtKutije = Integer.Parse(CStr(.Fields("id_virt_kutije").Value))
                            idVirtPodele = Integer.Parse(CStr(.Fields("ID_VIRT_PODELE").Value))
                            idVirtOklagije = Integer.Parse(CStr(.Fields("id_virt_oklagije").Value))
                        End If
                    End With
                    opmSet.Close()

                    ' Example: IDs 40, 41 and 42 in group 5 give WHERE ( ID_GL_PROF = 40 OR
                    ' ID_GL_PROF = 41 OR ID_GL_PROF = 42 ) AND ID_GRP_PROF = 5; the parentheses
                    ' make the group filter apply to all three.
                    strSQL = "DELETE FROM GL_PROF WHERE ( ID_GL_PROF = " & idVirtKutije
                    strSQL = strSQL & " OR ID_GL_PROF = " & idVirtPodele
                    strSQL = strSQL & " OR ID_GL_PROF = " & idVirtOklagije & " )"
                    strSQL = strSQL & " AND ID_GRP_PROF = " & id_radne_grp_prof
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    ' Unlike the GL_PROF delete, this one has no group filter; the three IDs alone
                    ' pick the PRID_DOD_EL rows.
                    strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_GL_PROF IN ( " & idVirtKutije & ", " & idVirtPodele & " ," & idVirtOklagije & ")"
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    ' SIS_ROLETNE links use TIP_SISTEMA = 3 in IZVODJENJA_SISTEMA, the same code
                    ' as in the GRP_PROF deletion above.
                    komandaCom.CommandText = "DELETE FROM IZVODJENJA_SISTEMA WHERE ID_SISTEMA = " & _elementi.Item(idRadnogElementa).ID & " AND TIP_SISTEMA = 3"
                    komandaCom.Execute()

                    ' In SIS_DOD the code is 4, because 3 there belongs to SIS_KITLAJSNA; the
                    ' codes differ per table and must match these values.
                    komandaCom.CommandText = "DELETE FROM SIS_DOD WHERE ID_SISTEMA = " & _elementi.Item(idRadnogElementa).ID & " AND TIP_SISTEMA = 4"
                    komandaCom.Execute()

                    komandaCom.CommandText = "DELETE FROM SIS_ROLETNE WHERE ID_SIS_ROLETNE = " & _elementi.Item(idRadnogElementa).ID
                    komandaCom.Execute()

                    NapraviLockFajl(2, Prevedi(214) & MainFrame.DefInstance.OpenPro.SelektovaniTekstUListi)
                    cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)
                End If

            ' Removes a GRP_OK entry and its ZAV_NEZ_DEL rows in one transaction. The name is read
            ' from GetData(0) before any delete, so the lock message names the removed group.
            Case RADNI_ELEMENT.RE_OKOVI_GRUPA

                If MsgBox(Prevedi(405), MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.No Then Exit Sub
                Dim id_grp_ok_brisanje As Integer
                Dim naziv_grupe_ok As String

                id_grp_ok_brisanje = _elementi.Item(idRadnogElementa).ID
                naziv_grupe_ok = _elementi.Item(idRadnogElementa).GetData(0)

                ' Same clear-then-check pattern as the SIS_GUMA branch: any error entry after a
                ' statement rolls back and leaves without refresh.
                MainFrame.DefInstance.conn.Errors.Clear()
                MainFrame.DefInstance.conn.BeginTrans()

                strSQL = "DELETE * FROM GRP_OK WHERE ID_GRP_OK = " & id_grp_ok_brisanje
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                strSQL = "DELETE * FROM ZAV_NEZ_DEL WHERE ID_GRP_OK = " & id_grp_ok_brisanje
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                ' Here the commit comes before NapraviLockFajl and the refresh, whereas the
                ' SIS_GUMA and KITLAJSNA branches commit after them.
                MainFrame.DefInstance.conn.CommitTrans()

                NapraviLockFajl(2, Prevedi(281) & " " & naziv_grupe_ok)
                OsveziListuBezKomba()
                ' Runs after the list refresh and after the commit, so it works on data without
                ' the deleted group.
                DefinisiPodrazumevanoIzvodjenjeOkova()

            ' Works within the working group id_radne_grp_ok: ZAV_NEZ_DEL rows whose ID_ZAV_DELA
            ' is this part go first, then the POJED_DEL row, both in one transaction.
            Case RADNI_ELEMENT.RE_OKOVI_POJED_DEO
                If MsgBox(Prevedi(818), MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.No Then Exit Sub
                Dim id_poj_del_brisanje As Integer

                id_poj_del_brisanje = _elementi.Item(idRadnogElementa).ID

                MainFrame.DefInstance.conn.Errors.Clear()
                MainFrame.DefInstance.conn.BeginTrans()

                ' Both statements filter on id_radne_grp_ok as well as the part ID, so rows with
                ' the same part ID in another group are kept.
                strSQL = "DELETE * FROM ZAV_NEZ_DEL WHERE ID_GRP_OK = " & id_radne_grp_ok
                strSQL = strSQL & " AND ID_ZAV_DELA = " & id_poj_del_brisanje
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                strSQL = "DELETE * FROM POJED_DEL WHERE ID_GRP_OK = " & id_radne_grp_ok
                strSQL = strSQL & " AND ID_POJED_DEL = " & id_poj_del_brisanje

                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                MainFrame.DefInstance.conn.CommitTrans()

                ' The message appends the Prvi value of the combo's selected UredjeniPar.
                NapraviLockFajl(2, Prevedi(819) + " " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Prvi)
                cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)

            ' YesNo prompt, then a single IZVODJENJA_OK row by ID_IZVODJENJA; the name is read
            ' before the delete for the lock message that comes last.
            Case RADNI_ELEMENT.RE_OKOVI_IZVODJENJA
                If MsgBox(Prevedi(107), MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.No Then Exit Sub

                Dim naziv_izvodjenja As String

                naziv_izvodjenja = _elementi.Item(idRadnogElementa).GetData(0)

                strSQL = "DELETE FROM IZVODJENJA_OK WHERE ID_IZVODJENJA = " & _elementi.Item(idRadnogElementa).ID
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                ' DefinisiPodrazumevanoIzvodjenjeOkova runs after the delete and before the combo
                ' refresh.
                DefinisiPodrazumevanoIzvodjenjeOkova()
                cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)

                NapraviLockFajl(2, Prevedi(417) & " " & naziv_izvodjenja)
            Case RADNI_ELEMENT.RE_OKOVI_GRUPA_DELOVA

            ' Removes a VRSTE_OK entry together with the client entries that point to it. The ID
            ' list is built first, outside the transaction, and then each ID is deleted inside one
            ' transaction.
            Case RADNI_ELEMENT.RE_OKOVI_VRSTE ' brisanje vrste okova
                If MsgBox(Prevedi(406), MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.No Then Exit Sub
                Dim i As Integer
                Dim naziv_vrste_okova As String
                Dim arr_id_vrste_ok_brisanje As ArrayList

                naziv_vrste_okova = _elementi.Item(idRadnogElementa).GetData(0)


                arr_id_vrste_ok_brisanje = New ArrayList

                ' Collects ID_VRSTE_OK_KLIJENT values whose default is the selected ID in the
                ' working group. The <> condition leaves out the row whose client ID equals the
                ' default, so the selected ID is not collected twice once it is appended below.
                ' Example: default 5 with rows (12,5), (13,5), (5,5) gives [12, 13].
                strSQL = "SELECT ID_VRSTE_OK_KLIJENT FROM VRSTE_OK_KLIJENTI" & _
                            " WHERE ID_VRSTE_OK_DEFAULT = " & _elementi.Item(idRadnogElementa).ID
                strSQL = strSQL & " AND ID_GRP_OK = " & id_radne_grp_ok
                strSQL = strSQL + " AND VRSTE_OK_KLIJENTI.ID_VRSTE_OK_KLIJENT <> VRSTE_OK_KLIJENTI.ID_VRSTE_OK_DEFAULT"
                opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                With opmSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        ' Do...Loop Until tests EOF after each MoveNext; the BOF/EOF test above
                        ' keeps an empty recordset out of the loop, where reading Fields would
                        ' fail.
                        Do
                            arr_id_vrste_ok_brisanje.Add(.Fields("ID_VRSTE_OK_KLIJENT").Value)
                            .MoveNext()
                        Loop Until .EOF
                    End If
                End With
                opmSet.Close()

                ' The selected ID goes last, so in the example above the list becomes [12, 13, 5]
                ' and the default entry is deleted after its client entries.
                arr_id_vrste_ok_brisanje.Add(_elementi.Item(idRadnogElementa).ID)

                MainFrame.DefInstance.conn.Errors.Clear()
                MainFrame.DefInstance.conn.BeginTrans()
                ' For each ID the dependent rows go first: ZAV_NEZ_DEL rows whose ID_NEZ_DELA is a
                ' POJED_DEL of that VRSTE_OK in the group, then SET_OK rows, then the VRSTE_OK
                ' row. A failure at any step rolls back every ID processed so far, not only the
                ' current one.
                For i = 0 To arr_id_vrste_ok_brisanje.Count - 1
                    strSQL = "DELETE * FROM ZAV_NEZ_DEL WHERE ID_NEZ_DELA IN ( SELECT ID_POJED_DEL"
                    strSQL = strSQL & " FROM POJED_DEL WHERE ID_GRP_OK = " & id_radne_grp_ok
                    strSQL = strSQL & " AND ID_VRSTE_OK = " & arr_id_vrste_ok_brisanje.Item(i)
                    strSQL = strSQL & " ) AND ID_GRP_OK = " & id_radne_grp_ok
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    strSQL = "DELETE * FROM SET_OK WHERE ID_VRSTE_OK = " & arr_id_vrste_ok_brisanje.Item(i)
                    strSQL = strSQL & " AND ID_GRP_OK = " & id_radne_grp_ok
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    ' VRSTE_OK is matched by ID alone, without the group filter used on the two
                    ' statements before it.
                    strSQL = "DELETE * FROM VRSTE_OK WHERE ID_VRSTE_OK = " & arr_id_vrste_ok_brisanje.Item(i)

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                Next
                MainFrame.DefInstance.conn.CommitTrans()

                NapraviLockFajl(2, Prevedi(407) & " " & naziv_vrste_okova)
                cmb_grp_prof_SelectedIndexChanged(cmb_grp_prof, New System.EventArgs)

            ' Every enum value listed here is treated as a TIP_OK row and shares one delete by
            ' ID_TIP_OK.
            Case RADNI_ELEMENT.RE_OKOVI_SETOVI, RADNI_ELEMENT.RE_OTV_KIP, RADNI_ELEMENT.RE_OTV_KKIP, RADNI_ELEMENT.RE_OTV_OD, _
                RADNI_ELEMENT.RE_OTV_OL, RADNI_ELEMENT.RE_OTV_ONL, RADNI_ELEMENT.RE_OTV_OND, RADNI_ELEMENT.RE_OTV_PKOL, _
                RADNI_ELEMENT.RE_OTV_PKOD, RADNI_ELEMENT.RE_OTV_KOL, RADNI_ELEMENT.RE_OTV_KOD, RADNI_ELEMENT.RE_OTV_KNL, _
                RADNI_ELEMENT.RE_OTV_KND, RADNI_ELEMENT.RE_OTV_HL, RADNI_ELEMENT.RE_OTV_HD, RADNI_ELEMENT.RE_OTV_NO, _
                RADNI_ELEMENT.RE_OTV_PV, RADNI_ELEMENT.RE_OTV_PH, RADNI_ELEMENT.RE_OTV_KLV

                ' No branch of this inner Select has a statement; whichever of these values
                ' izabrano holds, control continues to the prompt below.
                Select Case izabrano
                    Case RADNI_ELEMENT.RE_OTV_KIP
                        'Brisanje kip otvora
                    Case RADNI_ELEMENT.RE_OTV_KKIP
                        'Brisanje kk otvora
                    Case RADNI_ELEMENT.RE_OTV_OD
                        'Brisanje otvarajuce desno

                    Case RADNI_ELEMENT.RE_OTV_OL
                        'Brisanje otvarajuce levo

                    Case RADNI_ELEMENT.RE_OTV_ONL
                        'Brisnaje otvarnje na levo duplog krila

                    Case RADNI_ELEMENT.RE_OTV_OND
                        'Brisanje otvarnje na desno duplog krila

                    Case RADNI_ELEMENT.RE_OTV_PKOL
                        'Brisanje preklopno krilo otvarajuce levo

                    Case RADNI_ELEMENT.RE_OTV_PKOD
                        'Brisanje preklopno krilo otvarajuce desno

                    Case RADNI_ELEMENT.RE_OTV_KOL
                        'Brisanje klizno otvarajuce levo

                    Case RADNI_ELEMENT.RE_OTV_KOD
                        'Brisanje klizno otvarajuce desno

                    Case RADNI_ELEMENT.RE_OTV_KNL
                        'Brisanje klizno na levo

                    Case RADNI_ELEMENT.RE_OTV_KND
                        'Brisanje klizno na desno

                    Case RADNI_ELEMENT.RE_OTV_HL
                        'Brisanje horizontalni fix levi

                    Case RADNI_ELEMENT.RE_OTV_HD
                        'Brisanje horiozntalni fix desno

                    Case RADNI_ELEMENT.RE_OTV_NO
                        'Brisanje nisko otvarajuce

                    Case RADNI_ELEMENT.RE_OTV_PV
                        'Preklopna vrata

                    Case RADNI_ELEMENT.RE_OTV_PH
                        'Preklopna hala

                    Case RADNI_ELEMENT.RE_OTV_KLV
                        'Klizno levo vrata
                End Select

                ' YesNo prompt; No leaves the handler before the TIP_OK delete.
                If MsgBox(Prevedi(655), MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.No Then Exit Sub

                ' After the delete, the lock message uses the row's GetData(0) text, and
                ' SelektujKombo is used for the refresh instead of the combo handler.
                strSQL = "DELETE * FROM TIP_OK WHERE ID_TIP_OK = " & _elementi.Item(idRadnogElementa).ID
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                NapraviLockFajl(2, Prevedi(656) + " " + _elementi.Item(idRadnogElementa).GetData(0))
                SelektujKombo()

            ' Same flow for RASTER_OKOVA: YesNo prompt, delete by ID_RASTERA, lock message with
            ' the row's text, then SelektujKombo.
            Case RADNI_ELEMENT.RE_RASTER_OKOVA

                If MsgBox(Prevedi(1265), MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.No Then Exit Sub

                strSQL = "DELETE * FROM RASTER_OKOVA WHERE ID_RASTERA = " & _elementi.Item(idRadnogElementa).ID
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()

                NapraviLockFajl(2, Prevedi(1244) + " " + _elementi.Item(idRadnogElementa).GetData(0))

                SelektujKombo()

            ' These two cases have no statements, so the click has no effect for them.
            Case RADNI_ELEMENT.RE_PRIDRUZIVANJE_BOJE_PROFILI

            Case RADNI_ELEMENT.RE_PRIDRUZIVANJE_BOJE_OKOVI

            ' One USER_DEFINED_GRUPE row by ID_UD_GRUPE; the lock message uses a fixed English
            ' prefix instead of a Prevedi text, then OsveziListuBezKomba refreshes the list.
            Case RADNI_ELEMENT.RE_KRITERIJUMI_GRUPISANJA
                If MsgBox(Prevedi(1281), MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.No Then Exit Sub

                strSQL = "DELETE * FROM USER_DEFINED_GRUPE WHERE ID_UD_GRUPE = " & _elementi.Item(idRadnogElementa).ID
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()

                NapraviLockFajl(2, " User defined groups " & _elementi.Item(idRadnogElementa).GetData(0))

                OsveziListuBezKomba()
        End Select
    End Sub
End Class
