' Holds one part of the OpenPROmain2 form: a routine that removes executions and additional items
' from every frame and sash system that uses a given profile, the builder of the navigation tree,
' a tag search over that tree, and a routine that stores the element grid's column widths. The
' delete routine uses the shared fields strSQL, opmSet and komandaCom over
' MainFrame.DefInstance.conn. It first reads the matching system IDs into lists, closes the
' recordset, and only then runs the deletes. Every tree node carries a RADNI_ELEMENT tag, and
' NadjiNode finds a node by that tag. The grid's column count tells SacuvajSirineKolona which
' width array to fill.
#Region "Imports"
Imports System
Imports System.Collections
Imports ADODB
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Globalization.CultureInfo
#End Region

Partial Public Class OpenPROmain2
    Inherits LocalizedForm

#Region "Deklaracije"
#End Region

#Region "Funkcije"

#Region "FUNKCIJA OBRISI_IZVODJENJA_OPREME_ZA_PROFIL"
    ''' <summary>
    ''' Removes IZVODJENJA_SISTEMA and SIS_DOD rows for every system that refers to profile
    ''' id_gl_prof in any of its profile columns. It returns True when all queries run and False as
    ''' soon as any step throws. Deletes that ran before the failure are not undone here.
    ''' </summary>
    Private Function ObrisiIzvodjenjaOpremeZaProfil(ByVal id_gl_prof As Integer) As Boolean
        ' Each list holds the IDs of one system kind. The IDs are gathered in full before any
        ' delete runs, so the shared recordset is closed before the command object reuses the
        ' connection.
        Dim niz_sis_ramova As New ArrayList
        Dim niz_sis_krila As New ArrayList
        ' Starts as True and is cleared only in the Catch block. An empty result from both queries
        ' still returns True, because no delete is needed.
        Dim uspesno_brisanje As Boolean = True

        Try
            'pronalazak sistema za datu seriju

            'sistemi rama
            strSQL = "SELECT ID_SIS_RAM FROM SIS_RAM WHERE "
            ' The profile ID is joined straight into the text. For id_gl_prof = 7 the condition
            ' reads "PROF_GO = 7 OR PROF_DO = 7 OR ... OR PROF_PR = 7". A frame system that uses
            ' the profile in several slots matches as one row, so it gets only one set of deletes.
            strSQL += "PROF_GO = " & id_gl_prof & " OR "
            strSQL += "PROF_DO = " & id_gl_prof & " OR "
            strSQL += "PROF_LE = " & id_gl_prof & " OR "
            strSQL += "PROF_DE = " & id_gl_prof & " OR "
            strSQL += "PROF_ST = " & id_gl_prof & " OR "
            strSQL += "PROF_PR = " & id_gl_prof

            ' opmSet is a form-level recordset shared with other code. It must be closed before it
            ' can be opened again for the sash query below.
            opmSet.Open(strSQL, MainFrame.DefInstance.conn)

            With opmSet
                ' Checking both BOF and EOF keeps MoveFirst from being called on an empty result,
                ' which would raise an error. When nothing matches, the list stays empty and the
                ' loop below does nothing.
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do
                        ' The field value is parsed into an Integer so that the For Each loops
                        ' below can type each item as Integer.
                        niz_sis_ramova.Add(Integer.Parse(.Fields("ID_SIS_RAM").Value))
                        .MoveNext()
                    Loop While Not .EOF
                End If
            End With

            ' Closing the recordset here frees opmSet for the SIS_KRILO query. The sash table
            ' checks a different set of columns: OB1, OB2 and LS instead of ST and PR.
            opmSet.Close()

            'sistemi krila
            strSQL = "SELECT ID_SIS_KRILO FROM SIS_KRILO "
            ' Builds the same OR chain as the frame query, over the seven profile columns of
            ' SIS_KRILO.
            strSQL += "WHERE PROF_GO = " & id_gl_prof & " OR "
            strSQL += "PROF_DO = " & id_gl_prof & " OR "
            strSQL += "PROF_LE = " & id_gl_prof & " OR "
            strSQL += "PROF_DE = " & id_gl_prof & " OR "
            strSQL += "PROF_OB1 = " & id_gl_prof & " OR "
            strSQL += "PROF_OB2 = " & id_gl_prof & " OR "
            strSQL += "PROF_LS = " & id_gl_prof


            opmSet.Open(strSQL, MainFrame.DefInstance.conn)

            With opmSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do
                        niz_sis_krila.Add(Integer.Parse(.Fields("ID_SIS_KRILO").Value))
                        .MoveNext()
                    Loop While Not .EOF
                End If
            End With


            opmSet.Close()

            'brisanje iz tabele IZVODJENJE_SISTEMA I TABELE SIS_DOD
            For Each id_sis_ram As Integer In niz_sis_ramova
                ' Both tables mark the system kind with TIP_SISTEMA. Frame systems use 0 and sash
                ' systems use 1. The filter stops a frame ID from removing rows of a sash system
                ' that has the same numeric ID.
                strSQL = "DELETE FROM IZVODJENJA_SISTEMA WHERE ID_SISTEMA = " & id_sis_ram
                strSQL += " AND TIP_SISTEMA = 0"
                ' The connection and text are set on the shared command before every Execute. The
                ' same komandaCom object runs all four delete statements in turn.
                komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                komandaCom.CommandText = strSQL
                komandaCom.Execute()

                strSQL = "DELETE FROM SIS_DOD WHERE ID_SISTEMA = " & id_sis_ram
                strSQL += " AND TIP_SISTEMA = 0"
                komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
            Next

            ' Mirrors the frame loop with TIP_SISTEMA = 1. Both loops run only after both ID lists
            ' are complete.
            For Each id_sis_krilo As Integer In niz_sis_krila
                strSQL = "DELETE FROM IZVODJENJA_SISTEMA WHERE ID_SISTEMA = " & id_sis_krilo
                strSQL += " AND TIP_SISTEMA = 1"
                komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                komandaCom.CommandText = strSQL
                komandaCom.Execute()

                strSQL = "DELETE FROM SIS_DOD WHERE ID_SISTEMA = " & id_sis_krilo
                strSQL += " AND TIP_SISTEMA = 1"
                komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
            Next

        Catch ex As Exception
            ' Any failure lands here, whether in opening, parsing or deleting. The exception
            ' detail is dropped, and the caller only sees False.
            uspesno_brisanje = False
        End Try

        Return uspesno_brisanje

    End Function
#End Region

#End Region

#Region "Definisanje treeView-a"
    ''' <summary>
    ''' Rebuilds the whole navigation tree from scratch. Each node's Tag holds a RADNI_ELEMENT
    ''' value, and labels come from Prevedi by number. Children are reached by position right after
    ''' they are added, so inserting or reordering a node shifts every later index used in this
    ''' method and in the Expand calls at the end.
    ''' </summary>
    Private Sub PopuniTreeView()
        ' BeginUpdate stops the tree from repainting during the many adds. EndUpdate further down
        ' must be reached for the tree to draw again.
        TreeView1.BeginUpdate()

        ' Clearing first lets this method be called again without duplicating nodes.
        TreeView1.Nodes.Clear()
        TreeView1.ItemHeight = 18

#Region "Boje"
        ' The top level is a fixed list. Indices 0 to 5 are single leaf entries, 6 is the profile
        ' series branch and 7 is the hardware group branch.
        TreeView1.Nodes.Add(Prevedi(22))
        TreeView1.Nodes(0).Tag = RADNI_ELEMENT.RE_BOJA
#End Region

#Region "Stakla"

        TreeView1.Nodes.Add(Prevedi(44))
        TreeView1.Nodes(1).Tag = RADNI_ELEMENT.RE_STAKLO

#End Region

#Region "Grupa_tehn_troskova"
        TreeView1.Nodes.Add(Prevedi(34))
        TreeView1.Nodes(2).Tag = RADNI_ELEMENT.RE_GRUPA_TROSKOVA
#End Region

#Region "Radna_mesta"

        TreeView1.Nodes.Add(deklaracije.Prevedi(1062))
        TreeView1.Nodes(3).Tag = RADNI_ELEMENT.RE_RADNA_MESTA

#End Region

#Region "Kriterijumi"

        TreeView1.Nodes.Add(deklaracije.Prevedi(1280))
        TreeView1.Nodes(4).Tag = RADNI_ELEMENT.RE_KRITERIJUMI_GRUPISANJA

#End Region

#Region "Osnovna_Sirovina"
        TreeView1.Nodes.Add(Prevedi(1346))
        TreeView1.Nodes(5).Tag = RADNI_ELEMENT.RE_SIROVINA
#End Region

#Region "Serije_profila"
        ' Branch nodes get image 0 and, when selected, image 1. Leaf nodes do not set these
        ' properties.
        TreeView1.Nodes.Add(Prevedi(48))
        TreeView1.Nodes(6).Tag = RADNI_ELEMENT.RE_SERIJA_PROFILA
        TreeView1.Nodes(6).ImageIndex = 0
        TreeView1.Nodes(6).SelectedImageIndex = 1
        TreeView1.Nodes(6).Nodes.Add(Prevedi(1203))
        TreeView1.Nodes(6).Nodes(0).Tag = RADNI_ELEMENT.RE_KONVERZIJA_SERIJE
        TreeView1.Nodes(6).Nodes.Add(Prevedi(1140))
        TreeView1.Nodes(6).Nodes(1).Tag = RADNI_ELEMENT.RE_FOLIJE
        TreeView1.Nodes(6).Nodes.Add(Prevedi(981))
        TreeView1.Nodes(6).Nodes(2).Tag = RADNI_ELEMENT.RE_PRIDRUZIVANJE_BOJE_PROFILI
        TreeView1.Nodes(6).Nodes.Add(Prevedi(1005))
        TreeView1.Nodes(6).Nodes(3).Tag = RADNI_ELEMENT.RE_TEZINSKA_GRUPA
        TreeView1.Nodes(6).Nodes.Add(Prevedi(982))
        TreeView1.Nodes(6).Nodes(4).Tag = RADNI_ELEMENT.RE_IZVODJENJE_PROFILA
        TreeView1.Nodes(6).Nodes.Add(Prevedi(983))
        ' Pure grouping nodes are tagged RE_NISTA. Code that searches or reacts by tag cannot tell
        ' these groups apart from one another.
        TreeView1.Nodes(6).Nodes(5).Tag = RADNI_ELEMENT.RE_NISTA
        TreeView1.Nodes(6).Nodes(5).ImageIndex = 0
        TreeView1.Nodes(6).Nodes(5).SelectedImageIndex = 1
        TreeView1.Nodes(6).Nodes(5).Nodes.Add(Prevedi(14))
        TreeView1.Nodes(6).Nodes(5).Nodes(0).Tag = RADNI_ELEMENT.RE_GUMA
        TreeView1.Nodes(6).Nodes(5).Nodes.Add(Prevedi(15))
        TreeView1.Nodes(6).Nodes(5).Nodes(1).Tag = RADNI_ELEMENT.RE_KITLAJSNA
        TreeView1.Nodes(6).Nodes(5).Nodes.Add(Prevedi(16))
        TreeView1.Nodes(6).Nodes(5).Nodes(2).Tag = RADNI_ELEMENT.RE_OJACANJE
        TreeView1.Nodes(6).Nodes(5).Nodes.Add(Prevedi(19))
        TreeView1.Nodes(6).Nodes(5).Nodes(3).Tag = RADNI_ELEMENT.RE_DOD_PROF_PROFILA
        TreeView1.Nodes(6).Nodes(5).Nodes.Add(Prevedi(40))
        TreeView1.Nodes(6).Nodes(5).Nodes(4).Tag = RADNI_ELEMENT.RE_PROFILI_PROFILA


        TreeView1.Nodes(6).Nodes(5).Nodes(4).ImageIndex = 0
        TreeView1.Nodes(6).Nodes(5).Nodes(4).SelectedImageIndex = 1
        TreeView1.Nodes(6).Nodes(5).Nodes(4).Nodes.Add(Prevedi(984))
        TreeView1.Nodes(6).Nodes(5).Nodes(4).Nodes(0).Tag = RADNI_ELEMENT.RE_PROFIL_RAM
        TreeView1.Nodes(6).Nodes(5).Nodes(4).Nodes.Add(Prevedi(985))
        TreeView1.Nodes(6).Nodes(5).Nodes(4).Nodes(1).Tag = RADNI_ELEMENT.RE_PROFIL_KRILO
        TreeView1.Nodes(6).Nodes(5).Nodes(4).Nodes.Add(Prevedi(986))
        TreeView1.Nodes(6).Nodes(5).Nodes(4).Nodes(2).Tag = RADNI_ELEMENT.RE_PROFIL_STUB
        TreeView1.Nodes(6).Nodes(5).Nodes(4).Nodes(2).ImageIndex = 0
        TreeView1.Nodes(6).Nodes(5).Nodes(4).Nodes(2).SelectedImageIndex = 1
        TreeView1.Nodes(6).Nodes(5).Nodes(4).Nodes(2).Nodes.Add(Prevedi(20))
        TreeView1.Nodes(6).Nodes(5).Nodes(4).Nodes(2).Nodes(0).Tag = RADNI_ELEMENT.RE_PROFIL_PRECKICA
        TreeView1.Nodes(6).Nodes(5).Nodes(4).Nodes.Add(Prevedi(987))
        TreeView1.Nodes(6).Nodes(5).Nodes(4).Nodes(3).Tag = RADNI_ELEMENT.RE_PROFIL_LSTUB
        TreeView1.Nodes(6).Nodes(5).Nodes(4).Nodes.Add(Prevedi(988))
        TreeView1.Nodes(6).Nodes(5).Nodes(4).Nodes(4).Tag = RADNI_ELEMENT.RE_PROFIL_PRODUZETAK
        TreeView1.Nodes(6).Nodes(5).Nodes(4).Nodes.Add(Prevedi(989))
        TreeView1.Nodes(6).Nodes(5).Nodes(4).Nodes(5).Tag = RADNI_ELEMENT.RE_PROFIL_SPOJNICA
        TreeView1.Nodes(6).Nodes(5).Nodes(4).Nodes.Add(Prevedi(990))
        TreeView1.Nodes(6).Nodes(5).Nodes(4).Nodes(6).Tag = RADNI_ELEMENT.RE_PROFIL_ADAPTER
        ' After the nested groups close, this adds child 6 of the series node. Its index follows
        ' the count of direct children of Nodes(6) added so far, not of the deeper ones.
        TreeView1.Nodes(6).Nodes.Add(Prevedi(55))
        TreeView1.Nodes(6).Nodes(6).Tag = RADNI_ELEMENT.RE_OPREMA
        TreeView1.Nodes(6).Nodes.Add(Prevedi(827))
        TreeView1.Nodes(6).Nodes(7).Tag = RADNI_ELEMENT.RE_OBRADA
        TreeView1.Nodes(6).Nodes.Add(Prevedi(991))
        TreeView1.Nodes(6).Nodes(8).Tag = RADNI_ELEMENT.RE_NISTA
        TreeView1.Nodes(6).Nodes(8).ImageIndex = 0
        TreeView1.Nodes(6).Nodes(8).SelectedImageIndex = 1
        TreeView1.Nodes(6).Nodes(8).Nodes.Add(Prevedi(11))
        TreeView1.Nodes(6).Nodes(8).Nodes(0).Tag = RADNI_ELEMENT.RE_KONSTRUKCIJA_KITLASJNI
        TreeView1.Nodes(6).Nodes(8).Nodes.Add(Prevedi(10))
        TreeView1.Nodes(6).Nodes(8).Nodes(1).Tag = RADNI_ELEMENT.RE_KONSTRUKCIJA_STAKLO
        TreeView1.Nodes(6).Nodes(8).Nodes.Add(Prevedi(8))
        TreeView1.Nodes(6).Nodes(8).Nodes(2).Tag = RADNI_ELEMENT.RE_KONSTRUKCIJA_RAM
        TreeView1.Nodes(6).Nodes(8).Nodes.Add(Prevedi(9))
        TreeView1.Nodes(6).Nodes(8).Nodes(3).Tag = RADNI_ELEMENT.RE_KONSTRUKCIJA_KRILO
        TreeView1.Nodes(6).Nodes.Add(Prevedi(1228))
        TreeView1.Nodes(6).Nodes(9).Tag = RADNI_ELEMENT.RE_NISTA
        TreeView1.Nodes(6).Nodes(9).ImageIndex = 0
        TreeView1.Nodes(6).Nodes(9).SelectedImageIndex = 1
        TreeView1.Nodes(6).Nodes(9).Nodes.Add(Prevedi(1230))
        TreeView1.Nodes(6).Nodes(9).Nodes(0).Tag = RADNI_ELEMENT.RE_DORADE_POZICIJE
        TreeView1.Nodes(6).Nodes(9).Nodes.Add(Prevedi(1229))
        TreeView1.Nodes(6).Nodes(9).Nodes(1).Tag = RADNI_ELEMENT.RE_RASTER_CENA_POZICIJE
        TreeView1.Nodes(6).Nodes.Add(Prevedi(70))
        TreeView1.Nodes(6).Nodes(10).Tag = RADNI_ELEMENT.RE_NISTA
        TreeView1.Nodes(6).Nodes(10).ImageIndex = 0
        TreeView1.Nodes(6).Nodes(10).SelectedImageIndex = 1
        TreeView1.Nodes(6).Nodes(10).Nodes.Add(Prevedi(1204))
        TreeView1.Nodes(6).Nodes(10).Nodes(0).Tag = RADNI_ELEMENT.RE_KONVERZIJA_ROLETNE
        ' Label numbers 982, 19 and 40 are reused from the profile branch. The same text appears
        ' here under the roller shutter group but carries the shutter-specific tags.
        TreeView1.Nodes(6).Nodes(10).Nodes.Add(Prevedi(982))
        TreeView1.Nodes(6).Nodes(10).Nodes(1).Tag = RADNI_ELEMENT.RE_IZVODJENJE_ROLETNI
        TreeView1.Nodes(6).Nodes(10).Nodes.Add(Prevedi(19))
        TreeView1.Nodes(6).Nodes(10).Nodes(2).Tag = RADNI_ELEMENT.RE_DOD_PROF_ROLETNI
        TreeView1.Nodes(6).Nodes(10).Nodes.Add(Prevedi(40))
        TreeView1.Nodes(6).Nodes(10).Nodes(3).Tag = RADNI_ELEMENT.RE_PROFILI_ROLETNI


        TreeView1.Nodes(6).Nodes(10).Nodes(3).ImageIndex = 0
        TreeView1.Nodes(6).Nodes(10).Nodes(3).SelectedImageIndex = 1
        TreeView1.Nodes(6).Nodes(10).Nodes(3).Nodes.Add(Prevedi(992))
        TreeView1.Nodes(6).Nodes(10).Nodes(3).Nodes(0).Tag = RADNI_ELEMENT.RE_ROLETNA_KUTIJA
        TreeView1.Nodes(6).Nodes(10).Nodes(3).Nodes.Add(Prevedi(993))
        TreeView1.Nodes(6).Nodes(10).Nodes(3).Nodes(1).Tag = RADNI_ELEMENT.RE_ROLETNA_VODJICA
        TreeView1.Nodes(6).Nodes(10).Nodes(3).Nodes.Add(Prevedi(994))
        TreeView1.Nodes(6).Nodes(10).Nodes(3).Nodes(2).Tag = RADNI_ELEMENT.RE_ROLETNA_LAMELICA
        TreeView1.Nodes(6).Nodes(10).Nodes(3).Nodes.Add(Prevedi(995))
        TreeView1.Nodes(6).Nodes(10).Nodes(3).Nodes(3).Tag = RADNI_ELEMENT.RE_ROLETNA_SPOJNICA
        TreeView1.Nodes(6).Nodes(10).Nodes.Add(Prevedi(1092))
        TreeView1.Nodes(6).Nodes(10).Nodes(4).Tag = RADNI_ELEMENT.RE_DORADA_ROLETNE
        TreeView1.Nodes(6).Nodes(10).Nodes.Add(Prevedi(1087))
        TreeView1.Nodes(6).Nodes(10).Nodes(5).Tag = RADNI_ELEMENT.RE_RASTER_CENA_ROL
        TreeView1.Nodes(6).Nodes(10).Nodes.Add(Prevedi(12))
        TreeView1.Nodes(6).Nodes(10).Nodes(6).Tag = RADNI_ELEMENT.RE_KONSTRUKCIJA_ROLETNI
#End Region

#Region "Okovi_grupa"
        ' The hardware group node is itself selectable with RE_OKOVI_GRUPA, unlike the RE_NISTA
        ' groups, while still holding children.
        TreeView1.Nodes.Add(Prevedi(18))
        TreeView1.Nodes(7).Tag = RADNI_ELEMENT.RE_OKOVI_GRUPA
        TreeView1.Nodes(7).ImageIndex = 0
        TreeView1.Nodes(7).SelectedImageIndex = 1
        TreeView1.Nodes(7).Nodes.Add(Prevedi(981))
        TreeView1.Nodes(7).Nodes(0).Tag = RADNI_ELEMENT.RE_PRIDRUZIVANJE_BOJE_OKOVI
        TreeView1.Nodes(7).Nodes.Add(Prevedi(402))
        TreeView1.Nodes(7).Nodes(1).Tag = RADNI_ELEMENT.RE_OKOVI_POJED_DEO
        TreeView1.Nodes(7).Nodes.Add(Prevedi(403))
        TreeView1.Nodes(7).Nodes(2).Tag = RADNI_ELEMENT.RE_OKOVI_IZVODJENJA
        TreeView1.Nodes(7).Nodes.Add(Prevedi(1006))
        TreeView1.Nodes(7).Nodes(3).Tag = RADNI_ELEMENT.RE_OKOVI_VRSTE
        TreeView1.Nodes(7).Nodes.Add(Prevedi(404))
        ' This grouping node holds the opening-type entries. Each child has its own RE_OTV_ tag
        ' and a label number, and the label numbers are not all in sequence.
        TreeView1.Nodes(7).Nodes(4).Tag = RADNI_ELEMENT.RE_NISTA
        TreeView1.Nodes(7).Nodes(4).ImageIndex = 0
        TreeView1.Nodes(7).Nodes(4).SelectedImageIndex = 1
        TreeView1.Nodes(7).Nodes(4).Nodes.Add(Prevedi(628))
        TreeView1.Nodes(7).Nodes(4).Nodes(0).Tag = RADNI_ELEMENT.RE_OTV_KIP
        TreeView1.Nodes(7).Nodes(4).Nodes.Add(Prevedi(888))
        TreeView1.Nodes(7).Nodes(4).Nodes(1).Tag = RADNI_ELEMENT.RE_OTV_KKIP
        TreeView1.Nodes(7).Nodes(4).Nodes.Add(Prevedi(629))
        TreeView1.Nodes(7).Nodes(4).Nodes(2).Tag = RADNI_ELEMENT.RE_OTV_OD
        TreeView1.Nodes(7).Nodes(4).Nodes.Add(Prevedi(630))
        TreeView1.Nodes(7).Nodes(4).Nodes(3).Tag = RADNI_ELEMENT.RE_OTV_OL
        TreeView1.Nodes(7).Nodes(4).Nodes.Add(Prevedi(631))
        TreeView1.Nodes(7).Nodes(4).Nodes(4).Tag = RADNI_ELEMENT.RE_OTV_ONL
        TreeView1.Nodes(7).Nodes(4).Nodes.Add(Prevedi(632))
        TreeView1.Nodes(7).Nodes(4).Nodes(5).Tag = RADNI_ELEMENT.RE_OTV_OND
        TreeView1.Nodes(7).Nodes(4).Nodes.Add(Prevedi(633))
        TreeView1.Nodes(7).Nodes(4).Nodes(6).Tag = RADNI_ELEMENT.RE_OTV_PKOL
        TreeView1.Nodes(7).Nodes(4).Nodes.Add(Prevedi(634))
        TreeView1.Nodes(7).Nodes(4).Nodes(7).Tag = RADNI_ELEMENT.RE_OTV_PKOD
        TreeView1.Nodes(7).Nodes(4).Nodes.Add(Prevedi(635))
        TreeView1.Nodes(7).Nodes(4).Nodes(8).Tag = RADNI_ELEMENT.RE_OTV_KOL
        TreeView1.Nodes(7).Nodes(4).Nodes.Add(Prevedi(636))
        TreeView1.Nodes(7).Nodes(4).Nodes(9).Tag = RADNI_ELEMENT.RE_OTV_KOD
        TreeView1.Nodes(7).Nodes(4).Nodes.Add(Prevedi(637))
        TreeView1.Nodes(7).Nodes(4).Nodes(10).Tag = RADNI_ELEMENT.RE_OTV_KNL
        TreeView1.Nodes(7).Nodes(4).Nodes.Add(Prevedi(638))
        TreeView1.Nodes(7).Nodes(4).Nodes(11).Tag = RADNI_ELEMENT.RE_OTV_KND
        TreeView1.Nodes(7).Nodes(4).Nodes.Add(Prevedi(639))
        TreeView1.Nodes(7).Nodes(4).Nodes(12).Tag = RADNI_ELEMENT.RE_OTV_HL
        TreeView1.Nodes(7).Nodes(4).Nodes.Add(Prevedi(640))
        TreeView1.Nodes(7).Nodes(4).Nodes(13).Tag = RADNI_ELEMENT.RE_OTV_HD
        TreeView1.Nodes(7).Nodes(4).Nodes.Add(Prevedi(1357))
        TreeView1.Nodes(7).Nodes(4).Nodes(14).Tag = RADNI_ELEMENT.RE_OTV_PV
        TreeView1.Nodes(7).Nodes(4).Nodes.Add(Prevedi(1358))
        TreeView1.Nodes(7).Nodes(4).Nodes(15).Tag = RADNI_ELEMENT.RE_OTV_PH
        TreeView1.Nodes(7).Nodes(4).Nodes.Add(Prevedi(1359))
        TreeView1.Nodes(7).Nodes(4).Nodes(16).Tag = RADNI_ELEMENT.RE_OTV_KLV
        TreeView1.Nodes(7).Nodes(4).Nodes.Add(Prevedi(641))
        TreeView1.Nodes(7).Nodes(4).Nodes(17).Tag = RADNI_ELEMENT.RE_OTV_NO
        TreeView1.Nodes(7).Nodes.Add(Prevedi(1244))
        TreeView1.Nodes(7).Nodes(5).Tag = RADNI_ELEMENT.RE_RASTER_OKOVA
#End Region
        ' The update ends before expanding and selecting, so these later steps are drawn normally.
        TreeView1.EndUpdate()

        ' Only the two top-level branches are opened. Their nested groups stay collapsed until the
        ' user opens them.
        TreeView1.Nodes(6).Expand()
        TreeView1.Nodes(7).Expand()

        SelektujTreeNode(RADNI_ELEMENT.RE_BOJA)

        ' EnsureVisible is called on SelectedNode. The RE_BOJA selection above must therefore
        ' leave a selected node, or this line fails.
        TreeView1.SelectedNode.EnsureVisible()
    End Sub
#End Region

#Region "Pronalazak node-a na osnovu zadatog tag-a"
    ''' <summary>
    ''' Searches depth-first in pre-order, checking the node itself before its children in order. It
    ''' returns the first node whose Tag equals re, or Nothing. Because several grouping nodes share
    ''' RE_NISTA, a search for that tag returns whichever comes first from the start node. For
    ''' example, searching RE_PROFIL_PRECKICA from the series node goes down through Nodes(5), then
    ''' Nodes(4), then Nodes(2) to its child 0.
    ''' </summary>
    Private Function NadjiNode(ByRef node As TreeNode, ByRef re As RADNI_ELEMENT) As TreeNode
        ' The Tag is an Object compared with an enum value. Every node built by PopuniTreeView has
        ' its Tag set, so the comparison always has a value to check.
        If node.Tag = re Then
            Return node
        Else
            ' A match deep in the first child's subtree is returned at once. Later siblings are
            ' never visited.
            For Each child As TreeNode In node.Nodes
                Dim found As TreeNode = Nothing
                found = NadjiNode(child, re)
                If found IsNot Nothing Then
                    Return found
                End If
            Next
        End If
        ' Reached when neither the node nor any descendant matches. Callers must handle Nothing.
        Return Nothing
    End Function
#End Region

#Region "Cuvanje nove sirine kolona u DataGridView_elementi"

    ''' <summary>
    ''' Copies the current column widths into the array for the grid layout in use. The layout is
    ''' told apart only by its column count: 1 goes to mod1, 2 to mod2, 3 to mod4 and 5 to mod3. Any
    ''' other count saves nothing. The widths are read from whatever the grid shows at call time.
    ''' </summary>
    Private Sub SacuvajSirineKolona()

        ' With a single column, the width goes into a scalar field rather than an array.
        If Me.DataGridView_elementi.Columns.Count = 1 Then
            Me.sirine_kolona_mod1 = Me.DataGridView_elementi.Columns(0).Width
        End If

        If Me.DataGridView_elementi.Columns.Count = 2 Then
            Me.sirine_kolona_mod2(0) = Me.DataGridView_elementi.Columns(0).Width
            Me.sirine_kolona_mod2(1) = Me.DataGridView_elementi.Columns(1).Width
        End If

        ' The five-column layout fills sirine_kolona_mod3, so the array must hold at least five
        ' entries.
        If Me.DataGridView_elementi.Columns.Count = 5 Then
            Me.sirine_kolona_mod3(0) = Me.DataGridView_elementi.Columns(0).Width
            Me.sirine_kolona_mod3(1) = Me.DataGridView_elementi.Columns(1).Width
            Me.sirine_kolona_mod3(2) = Me.DataGridView_elementi.Columns(2).Width
            Me.sirine_kolona_mod3(3) = Me.DataGridView_elementi.Columns(3).Width
            Me.sirine_kolona_mod3(4) = Me.DataGridView_elementi.Columns(4).Width
        End If

        ' The three-column layout uses sirine_kolona_mod4 even though it is checked last. The
        ' checks are exclusive because each one tests an exact count.
        If Me.DataGridView_elementi.Columns.Count = 3 Then
            Me.sirine_kolona_mod4(0) = Me.DataGridView_elementi.Columns(0).Width
            Me.sirine_kolona_mod4(1) = Me.DataGridView_elementi.Columns(1).Width
            Me.sirine_kolona_mod4(2) = Me.DataGridView_elementi.Columns(2).Width
        End If

    End Sub

#End Region

End Class
