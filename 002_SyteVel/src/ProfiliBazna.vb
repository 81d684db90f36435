' Base form for the screens that edit one main profile within a profile group; derived screens add
' their own controls and behaviour on top. The second constructor picks new or edit mode from
' id_gl_prof, and popunikontrole fills both group combos from GRP_PROF. Selecting a group in the
' copy combo loads that group's main profiles from GL_PROF into lst_profili. Picking one of them
' lets the user copy it: its additional elements and fields are loaded, and its name and code are
' then cleared. The profile's purpose is an 8-bit mask shown as eight checkboxes;
' ProveriTipProfila decodes it and VratiNamenuProfila encodes it.
Option Strict Off
Option Explicit On

Imports ADODB
Friend Class ProfiliBazna
	Inherits LocalizedForm
	''' <summary>
	''' Scratch values shared by the query methods; each method overwrites them before use.
	''' </summary>
	Protected strSQL As String
	Protected unos As String
	Protected comm As ADODB.Command
	Protected rSet As ADODB.Recordset
	Protected lSet As ADODB.Recordset
	''' <summary>
	''' Mode of the screen: sk_novo for a new profile, sk_promena for editing one. Several handlers
	''' do nothing while it is sk_novo.
	''' </summary>
	Protected stanje As deklaracije.StanjeKontrole
	''' <summary>
	''' Additional elements of a profile, as dod_prof_prid objects, filled by popuniDodProf when
	''' copying.
	''' </summary>
	Protected dodatni_profili As Collection
	''' <summary>
	''' Set when the preckica box is unchecked in edit mode and cleared when it is checked again.
	''' </summary>
	Protected preckicaSeBrise As Boolean
	Protected id_grp_prof As Integer
	Protected id_gl_prof As Integer
	''' <summary>
	''' Profile type of the screen. It decides which checkbox popunikontrole ticks and which rows
	''' the copy list keeps.
	''' </summary>
	Protected tip As deklaracije.TipProfila
	''' <summary>
	''' Stored from the first constructor; the second constructor always passes True.
	''' </summary>
	Protected loadForm As Boolean

	''' <summary>
	''' Builds the part that all profile screens share; the derived screen then builds its own.
	''' </summary>
	Public Sub New(ByVal loadForm As Boolean)
		MyBase.New()
		MyClass.InitializeComponent()
		Me.loadForm = loadForm
		' The recordsets, command and collection are created once and reused for the life of the
		' form. rSet is shared by popunikontrole and popuniDodProf, so each closes it before the
		' other opens it.
		rSet = New ADODB.Recordset
		lSet = New ADODB.Recordset
		comm = New ADODB.Command
		dodatni_profili = New Collection
	End Sub

	''' <summary>
	''' id_gl_prof = -1 opens the screen for a new profile of the series; any other value edits it.
	''' </summary>
	Public Sub New(ByVal id_grp_prof As Integer, ByVal id_gl_prof As Integer)
		Me.New(True)
		Me.id_grp_prof = id_grp_prof
		Me.id_gl_prof = id_gl_prof
		' IIf returns Object; Option Strict Off lets it be assigned to the enum field.
		stanje = IIf(id_gl_prof = -1, deklaracije.StanjeKontrole.sk_novo, deklaracije.StanjeKontrole.sk_promena)
	End Sub
    ''' <summary>
    ''' Ticks the checkbox for tip. The first time it runs, it also fills the group combos and
    ''' selects the group id_grp_prof in both.
    ''' </summary>
    Protected Overridable Sub popunikontrole()
		Select Case tip
			Case deklaracije.TipProfila.adapter
				chk_umetak.CheckState = System.Windows.Forms.CheckState.Checked
			Case deklaracije.TipProfila.krilo
                chk_krilo.CheckState = System.Windows.Forms.CheckState.Checked
			Case deklaracije.TipProfila.lstub
                chk_lstub.CheckState = System.Windows.Forms.CheckState.Checked
			Case deklaracije.TipProfila.preckica
                chk_preckica.CheckState = System.Windows.Forms.CheckState.Checked
			Case deklaracije.TipProfila.produzetak
                chk_prosirenje.CheckState = System.Windows.Forms.CheckState.Checked
			Case deklaracije.TipProfila.ram
                chk_ram.CheckState = System.Windows.Forms.CheckState.Checked
			Case deklaracije.TipProfila.spojnica
                chk_spojnica.CheckState = System.Windows.Forms.CheckState.Checked
			Case deklaracije.TipProfila.stub
                chk_stub.CheckState = System.Windows.Forms.CheckState.Checked
		End Select
		' Filling only an empty combo lets a later call, such as the one from the copy button, run
		' without duplicating entries or resetting the group.
		If cmb_grp_prof.Items.Count = 0 Then
			cmb_grp_prof.Items.Clear()
            XComboBox_grp_prof_kopiranje.Items.Clear()
			' treba popuniti options listu
			strSQL = "SELECT * FROM GRP_PROF"
			rSet.Open(strSQL, MainFrame.DefInstance.conn)
			With rSet
				' The BOF/EOF test skips the loop on an empty result; otherwise Do...Loop Until
				' would call MoveNext before the first EOF check.
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					Do 
                        unos = .Fields("IME_GRP_PROF").Value.ToString()
                        cmb_grp_prof.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_grp_prof").Value))))
                        ' Both combos get the same items in the same order, so an index found in
                        ' cmb_grp_prof is valid in the copy combo too.
                        XComboBox_grp_prof_kopiranje.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_grp_prof").Value))))
                        .MoveNext()
                    Loop Until .EOF
                End If
            End With
            rSet.Close()
            napomena.Visible = True
            tekst_napomene.Visible = True
            ' The group can be chosen only for a new profile; an existing profile keeps its group.
            cmb_grp_prof.Enabled = (stanje = deklaracije.StanjeKontrole.sk_novo)
            XComboBox_grp_prof_kopiranje.Enabled = (stanje = deklaracije.StanjeKontrole.sk_novo)
            Dim i As Integer
            For i = 0 To cmb_grp_prof.Items.Count - 1
                If CType(cmb_grp_prof.Items.Item(i), UredjeniPar).Drugi = id_grp_prof Then
                    cmb_grp_prof.SelectedIndex = i
                    ' Setting this index raises the copy combo's SelectedIndexChanged, which loads
                    ' lst_profili for the group. If no item matches id_grp_prof, nothing is
                    ' selected and the list stays empty.
                    XComboBox_grp_prof_kopiranje.SelectedIndex = i
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Decodes the mask into the eight checkboxes, one bit each: 1 ram, 2 krilo, 4 stub, 8 lstub,
    ''' 16 spojnica, 32 preckica, 64 umetak, 128 prosirenje. For example, 37 gives ram (37 odd), not
    ''' krilo (18), stub (9), not lstub (4), not spojnica (2), preckica (1), and neither of the last
    ''' two (0).
    ''' </summary>
    Protected Sub ProveriTipProfila(ByRef id_tip_prof As Integer)
        Dim result As Integer
        result = id_tip_prof
        Select Case result
            Case 1
                chk_ram.CheckState = System.Windows.Forms.CheckState.Checked
            Case Else
                If result Mod 2 = 1 Then
                    chk_ram.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    chk_ram.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
        End Select

        ' Int rounds the quotient down, so result is the mask shifted right one bit. In every
        ' block the Case 1 branch gives the same result as the odd test.
        result = CInt(Int(id_tip_prof / 2))
        Select Case result
            Case 1
                chk_krilo.CheckState = System.Windows.Forms.CheckState.Checked
            Case Else
                If result Mod 2 = 1 Then
                    chk_krilo.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    chk_krilo.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
        End Select

        result = CInt(Int(id_tip_prof / 4))
        Select Case result
            Case 1
                chk_stub.CheckState = System.Windows.Forms.CheckState.Checked
            Case Else
                If result Mod 2 = 1 Then
                    chk_stub.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    chk_stub.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
        End Select

        result = CInt(Int(id_tip_prof / 8))
        Select Case result
            Case 1
                chk_lstub.CheckState = System.Windows.Forms.CheckState.Checked
            Case Else
                If result Mod 2 = 1 Then
                    chk_lstub.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    chk_lstub.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
        End Select

        result = CInt(Int(id_tip_prof / 16))
        Select Case result
            Case 1
                chk_spojnica.CheckState = System.Windows.Forms.CheckState.Checked
            Case Else
                If result Mod 2 = 1 Then
                    chk_spojnica.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    chk_spojnica.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
        End Select

        result = CInt(Int(id_tip_prof / 32))
        Select Case result
            Case 1
                chk_preckica.CheckState = System.Windows.Forms.CheckState.Checked
            Case Else
                If result Mod 2 = 1 Then
                    chk_preckica.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    chk_preckica.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
        End Select

        result = CInt(Int(id_tip_prof / 64))
        Select Case result
            Case 1
                chk_umetak.CheckState = System.Windows.Forms.CheckState.Checked
            Case Else
                If result Mod 2 = 1 Then
                    chk_umetak.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    chk_umetak.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
        End Select

        result = CInt(Int(id_tip_prof / 128))
        Select Case result
            Case 1
                chk_prosirenje.CheckState = System.Windows.Forms.CheckState.Checked
            Case Else
                If result Mod 2 = 1 Then
                    chk_prosirenje.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    chk_prosirenje.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
        End Select
    End Sub

''' <summary>
''' Fills the form from the profile selected in lst_profili, so a new one can be built from it.
''' </summary>
Protected Sub btn_kopiraj_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_kopiraj.Click
        ' kod kopiranja je istorija povezivanja sasvim nebitna!
        Dim stari_id_gl_prof As Integer
        Dim stari_modus As String
        stari_id_gl_prof = id_gl_prof
        ' The mode is kept in a String and converted back with CInt below, which Option Strict Off
        ' allows.
        stari_modus = stanje
        ' Must be assigned before popuniDodProf, because its query reads the id_gl_prof field
        ' rather than its parameter.
        id_gl_prof = CType(lst_profili.SelectedItem, UredjeniPar).Drugi
        popuniDodProf(id_gl_prof)
        stanje = deklaracije.StanjeKontrole.sk_promena
        ' Runs while the screen reads as sk_promena, with id_gl_prof pointing at the source
        ' profile. The saved values are restored afterwards.
        popunikontrole()
        ' Name and code are blanked so the copy does not repeat the source's.
        txt_naziv.Text = ""
        txt_sifra.Text = ""
        stanje = CInt(stari_modus)
        id_gl_prof = stari_id_gl_prof
        ' The button is disabled until the user selects another profile in lst_profili.
        btn_kopiraj.Enabled = False
    End Sub

	Protected Sub btn_odustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani.Click
        ' The form is removed from MainFrame's form list before closing.
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub
	''' <summary>
	''' Replaces dodatni_profili with the PRID_DOD_EL rows of the profile in id_gl_prof.
	''' </summary>
	Private Sub popuniDodProf(ByRef ID As Integer)
		Dim i As Integer
		Dim Tmp_dod_prof As dod_prof_prid
		
		' Count is read once; removing index 1 on each pass empties this 1-based Collection.
		For i = 1 To dodatni_profili.Count
			dodatni_profili.Remove (1)
		Next 
		strSQL = "SELECT * FROM PRID_DOD_EL WHERE ID_GL_PROF = " & id_gl_prof
		rSet.Open(strSQL, MainFrame.DefInstance.conn)
		With rSet
			If Not .BOF And Not .EOF Then
				.MoveFirst()
                Do
                    ' posto se radi o kopiranju, ovo ce biti dodato stvarno u bazu podataka
                    Tmp_dod_prof = New dod_prof_prid(Integer.Parse(CStr(.Fields("id_dod_el").Value)), Integer.Parse(CStr(.Fields("Visestruki").Value)), .Fields("Formula").Value.ToString(), Integer.Parse(CStr(.Fields("tip_dod_el").Value)))
                    dodatni_profili.Add(Tmp_dod_prof)
                    Tmp_dod_prof = Nothing
                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        rSet.Close()
	End Sub
	
    ''' <summary>
    ''' No Handles clause and an empty body; derived screens override it.
    ''' </summary>
    Protected Overridable Sub btn_promeni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub
	
    Protected Sub btnPridruzivanje_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPridruzivanje.Click
        ' Linking additional profiles needs a saved profile, so in sk_novo the click does nothing.
        ' Otherwise it opens prid_dod_prof as a modal dialog.
        If stanje = deklaracije.StanjeKontrole.sk_novo Then
        Else
            Dim obj As New prid_dod_prof(id_grp_prof, id_gl_prof, txt_naziv.Text)
            obj.ShowDialog()
        End If
    End Sub
	
    Protected Sub chk_preckica_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk_preckica.CheckStateChanged
        If stanje = deklaracije.StanjeKontrole.sk_novo Then
        Else
            ' Code that changes the check state, such as ProveriTipProfila, also raises this
            ' event. So a change made by code in edit mode shows message 261 and sets the flag as
            ' well.
            If chk_preckica.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                MsgBox(deklaracije.Prevedi(261))
                preckicaSeBrise = True
			Else
				preckicaSeBrise = False
			End If
        End If
    End Sub

    Protected Overridable Sub cmb_grp_prof_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged
        ' SelectedIndex is -1 when nothing is selected; id_grp_prof then keeps its last value.
        If cmb_grp_prof.SelectedIndex < 0 Then
        Else
            id_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
        End If
    End Sub
	
    Protected Sub lst_profili_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_profili.SelectedIndexChanged
        ' Keeps the copy button usable only while a source profile is selected, so
        ' btn_kopiraj_Click can cast SelectedItem safely.
        btn_kopiraj.Enabled = (lst_profili.SelectedIndex >= 0)
    End Sub
	
    Protected Sub txt_KO_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_KO.KeyPress
        ' Character code 12 calls MainFrame's PozoviLegendu with this textbox. Code 0 is marked
        ' handled so it is not passed on. txt_NA, txt_UP and txt_PR behave the same way.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 12 Then
            MainFrame.DefInstance.PozoviLegendu(txt_KO)
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
	
    Protected Sub txt_NA_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_NA.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 12 Then
            MainFrame.DefInstance.PozoviLegendu(txt_NA)
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
	
    Protected Sub txt_UP_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_UP.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 12 Then
            MainFrame.DefInstance.PozoviLegendu(txt_UP)
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
	
    Protected Sub txt_PR_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_PR.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 12 Then
            MainFrame.DefInstance.PozoviLegendu(txt_PR)
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
	End Sub
	
    ''' <summary>
    ''' Inverse of ProveriTipProfila: adds the weight of each checked box. For example, ram, stub
    ''' and preckica give 1 + 4 + 32 = 37, and no boxes give 0.
    ''' </summary>
    Protected Function VratiNamenuProfila() As Integer
        Dim namena As Integer
        If chk_ram.CheckState = System.Windows.Forms.CheckState.Checked Then
            namena = namena + 1
        End If
        If chk_krilo.CheckState = System.Windows.Forms.CheckState.Checked Then
            namena = namena + 2
        End If
        If chk_stub.CheckState = System.Windows.Forms.CheckState.Checked Then
            namena = namena + 4
        End If
        If chk_lstub.CheckState = System.Windows.Forms.CheckState.Checked Then
            namena = namena + 8
        End If
        If chk_spojnica.CheckState = System.Windows.Forms.CheckState.Checked Then
            namena = namena + 16
        End If
        If chk_preckica.CheckState = System.Windows.Forms.CheckState.Checked Then
            namena = namena + 32
        End If
        If chk_umetak.CheckState = System.Windows.Forms.CheckState.Checked Then
            namena = namena + 64
        End If
        If chk_prosirenje.CheckState = System.Windows.Forms.CheckState.Checked Then
            namena = namena + 128
        End If
        Return namena
    End Function

    Protected Sub btn_fileDialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_fileDialog.Click
        ' Opens the picture picker with the current path. Only OK replaces the path; cancelling
        ' leaves it as it was.
        Dim sldlg As New SlikeElemenata(txt_putanjaSlike.Text, 0)
        If (sldlg.ShowDialog(MainFrame.DefInstance) = Windows.Forms.DialogResult.OK) Then
            txt_putanjaSlike.Text = sldlg.IzabranaSlika
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds lst_profili with the main profiles that can be copied. It uses its own recordset,
    ''' so the shared rSet is not touched.
    ''' </summary>
    Private Sub XComboBox_grp_prof_kopiranje_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XComboBox_grp_prof_kopiranje.SelectedIndexChanged
        Dim rSet1 As New Recordset

        lst_profili.Items.Clear()
        ' treba popuniti options listu
        strSQL = "SELECT ID_GRP_PROF, ID_GL_PROF, "
        strSQL &= "SIFRA_GL_PROF, IME_GL_PROF, "
        strSQL &= "ID_TIP_PROF FROM GL_PROF WHERE "
        ' Rows whose ID_TIP_PROF equals Int32.MaxValue are left out.
        strSQL &= "ID_TIP_PROF <> 2147483647  "

        ' With no group selected, the query covers profiles of every group.
        If XComboBox_grp_prof_kopiranje.SelectedIndex >= 0 Then
            strSQL &= " AND ID_GRP_PROF = " & CType(XComboBox_grp_prof_kopiranje.SelectedItem, UredjeniPar).Drugi
        End If

        strSQL &= " ORDER BY SIFRA_GL_PROF, IME_GL_PROF"
        rSet1.Open(strSQL, MainFrame.DefInstance.conn)
        With rSet1
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do

                    ' A row is listed only when OpenPROmain2.ProveriTipProfila accepts its type
                    ' mask for this screen's tip. Each item shows "code - name" and carries
                    ' id_gl_prof.
                    If OpenPROmain2.ProveriTipProfila(Integer.Parse(CStr(.Fields("id_tip_prof").Value)), tip) Then
                        unos = .Fields("SIFRA_GL_PROF").Value.ToString() + " - " + .Fields("IME_GL_PROF").Value.ToString()
                        lst_profili.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                    End If
                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        rSet1.Close()
    End Sub
End Class
