' Creates or edits one SIS_SPR row, which links a profile (ID_GL_PROF) in a profile group to four
' direction codes and a DELI_STAKLO flag. Load fills the four direction combos and then calls
' popunikontrole, which fills the group combo and selects a group. That selection fires
' cmb_grp_prof_SelectedIndexChanged, which refills the profile combo from GL_PROF. In edit mode
' the stored row is then read back into the controls and both combos are locked. btn_promeni_Click
' validates the input, runs an INSERT or UPDATE, refreshes the main frame's combo, writes a lock
' file and closes the form.
Option Explicit On
Option Strict On

Friend Class Sprosne
    Inherits LocalizedForm
	
	Private strSQL As String
	Private unos As String
	''' <summary>
	''' Reused for both the INSERT and the UPDATE, with the connection and text set again before
	''' each Execute.
	''' </summary>
	Private komandaCom As New ADODB.Command
	
	''' <summary>
	''' One recordset serves every query here. An ADO Recordset cannot be opened while it is already
	''' open, so each reader closes it before the next Open.
	''' </summary>
	Private SprosneSet As New ADODB.RecordSet
    ''' <summary>
    ''' Stays sk_nedefinisano with the loadForm constructor. The id constructor sets it to sk_novo
    ''' or sk_promena, which picks the validation rule, confirmation text and SQL statement.
    ''' </summary>
    Private stanje As deklaracije.StanjeKontrole = deklaracije.StanjeKontrole.sk_nedefinisano
    ''' <summary>
    ''' Starts as the group to preselect and changes whenever the group selection changes. In edit
    ''' mode it is overwritten from the stored row, and it is the group value written by both INSERT
    ''' and UPDATE.
    ''' </summary>
    Private id_grp_prof As Integer
    ''' <summary>
    ''' In edit mode this is the profile the form was opened for, and it serves as the WHERE key of
    ''' the UPDATE.
    ''' </summary>
    Private id_sprosne As Integer
    Private loadForm As Boolean = True

#Region "Contructor / Destructor area"
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' When False, Sprosne_Load returns at once, so no controls are filled and the form is
        ' never registered.
        Me.loadForm = loadForm

    End Sub

    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_gl_prof As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.id_grp_prof = id_grp_prof
        Me.id_sprosne = id_gl_prof

        ' -1 marks a new record, while any other id means an existing SIS_SPR row is edited.
        If id_gl_prof = -1 Then
            stanje = deklaracije.StanjeKontrole.sk_novo
        Else
            stanje = deklaracije.StanjeKontrole.sk_promena
        End If

    End Sub
#End Region


	Private Sub popunikontrole()
		' Blank entry with value 0, so index 0 means "no group". The change handler exits on it
		' and validation rejects it.
		cmb_grp_prof.Items.Add(New UredjeniPar("", 0))
		
		strSQL = "SELECT * FROM GRP_PROF"
		SprosneSet.Open(strSQL, MainFrame.DefInstance.conn)
        With SprosneSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    unos = .Fields("IME_GRP_PROF").Value.ToString
                    cmb_grp_prof.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_grp_prof").Value))))
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
		' Closed before the selection loop, because setting SelectedIndex fires the group handler,
		' which reopens SprosneSet.
		SprosneSet.Close()
		
		Dim n As Integer
		
		' The blank item holds 0, so a form built with group 0 selects index 0, and the handler
		' only clears the profile list.
		For n = 0 To cmb_grp_prof.Items.Count - 1
            If CType(cmb_grp_prof.Items.Item(n), UredjeniPar).Drugi = id_grp_prof Then
				cmb_grp_prof.SelectedIndex = n
			End If
		Next 
		
		If stanje = deklaracije.StanjeKontrole.sk_novo Then
            ' New records default to the divided option (radio_deli).
            podesiRadio(1)
		Else
			' Disabled only after the group was selected above, because the group handler
			' re-enables cmb_profil.
			cmb_profil.Enabled = False
			strSQL = "SELECT * FROM SIS_SPR WHERE ID_GL_PROF = " & id_sprosne
            SprosneSet.Open(strSQL, MainFrame.DefInstance.conn)
			
            Dim pov As Integer
            With SprosneSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    ' Replaces the constructor's group with the stored one, which the UPDATE then
                    ' writes back.
                    id_grp_prof = Integer.Parse(CStr(.Fields("id_grp_prof").Value))
                    pov = Integer.Parse(CStr(.Fields("POV_GO").Value))
                    ' Stored codes 2 and 3 become indexes 1 and 2. Any other code selects the
                    ' blank entry.
                    gore.SelectedIndex = vratiIndexKomboa(pov)
                    pov = Integer.Parse(CStr(.Fields("POV_DO").Value))
                    dole.SelectedIndex = vratiIndexKomboa(pov)
                    pov = Integer.Parse(CStr(.Fields("POV_LE").Value))
                    levo.SelectedIndex = vratiIndexKomboa(pov)
                    pov = Integer.Parse(CStr(.Fields("POV_DE").Value))
                    desno.SelectedIndex = vratiIndexKomboa(pov)
                    podesiRadio(Integer.Parse(CStr(.Fields("DELI_STAKLO").Value)))
                End If
            End With
			SprosneSet.Close()
			
            'setuje se grupa profila
			cmb_grp_prof.Enabled = False
			
			'setuje se profil
			For n = 0 To cmb_profil.Items.Count - 1
                If CType(cmb_profil.Items.Item(n), UredjeniPar).Drugi = id_sprosne Then
                    cmb_profil.SelectedIndex = n
				End If
			Next 
		End If
		
	End Sub
	
	Private Sub btn_promeni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_promeni.Click
		
		Dim brojac As Integer
		Dim rec As ADODB.RecordSet  'record set na bazu u kojoj se proverava da li konkretna kombinacija vec postoji
		Dim brojStr As Short
		Dim porukaStr As String
		
		If stanje = deklaracije.StanjeKontrole.sk_novo Then
			
			' Index 0 of the group and direction combos is the blank entry, so "< 1" rejects both
			' blank and no selection. The profile combo has no blank entry, so only -1 is rejected
			' there.
			If cmb_grp_prof.SelectedIndex < 1 Or cmb_profil.SelectedIndex < 0 Or gore.SelectedIndex < 1 Or dole.SelectedIndex < 1 Or levo.SelectedIndex < 1 Or desno.SelectedIndex < 1 Or (radio_deli.Checked = False And radio_nedeli.Checked = False) Then
                MsgBox(deklaracije.Prevedi(256))
			Else
                If MsgBox(deklaracije.Prevedi(765), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    brojac = 0
                    ' Duplicate check: counts the rows across the whole table that already use the
                    ' chosen profile id, and any match blocks the insert.
                    strSQL = "SELECT * FROM SIS_SPR"
                    SprosneSet.Open(strSQL, MainFrame.DefInstance.conn)
                    rec = SprosneSet
                    With rec
                        If Not .BOF And Not .EOF Then
                            Do
                                If Integer.Parse(CStr(.Fields("id_gl_prof").Value)) = CType(cmb_profil.SelectedItem, UredjeniPar).Drugi Then
                                    brojac = brojac + 1
                                End If
                                .MoveNext()
                            Loop While Not .EOF
                        End If
                    End With
                    rec = Nothing
                    SprosneSet.Close()
                    If brojac <> 0 Then
                        MsgBox(deklaracije.Prevedi(766))
                    Else
                        ' Positional INSERT in this order: profile, divide flag, right, left, up,
                        ' down, group. For example, profile 12, divided, all directions 2 and
                        ' group 4 gives "INSERT INTO SIS_SPR VALUES (12, 1, 2, 2, 2, 2, 4)".
                        strSQL = "INSERT INTO SIS_SPR VALUES (" & CType(cmb_profil.SelectedItem, UredjeniPar).Drugi & ", " & vratiDeljenje()
                        strSQL = strSQL & ", " & CType(desno.SelectedItem, UredjeniPar).Drugi
                        strSQL = strSQL & ", " & CType(levo.SelectedItem, UredjeniPar).Drugi
                        strSQL = strSQL & ", " & CType(gore.SelectedItem, UredjeniPar).Drugi
                        strSQL = strSQL & ", " & CType(dole.SelectedItem, UredjeniPar).Drugi
                        strSQL = strSQL & ", " & id_grp_prof & ")"
                        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()
                        ' Refreshes the main frame's combo so the saved row shows there.
                        MainFrame.DefInstance.OpenPro.SelektujKombo()
                        ' 0 marks an insert and 1 (in the update branch) marks an update. The flag
                        ' is passed to NapraviLockFajl together with text 237.
                        brojStr = 0
                        porukaStr = deklaracije.Prevedi(237)
                        deklaracije.NapraviLockFajl(brojStr, porukaStr)
                        ' Undoes the Forms.Add done in Sprosne_Load.
                        MainFrame.VB7Forms.Forms.Remove(Me)
                        Me.Close()
                    End If
                End If
            End If
			
		Else
			
            If cmb_grp_prof.SelectedIndex < 1 Or cmb_profil.SelectedIndex < 0 Or gore.SelectedIndex = 0 Or dole.SelectedIndex = 0 Or levo.SelectedIndex = 0 Or desno.SelectedIndex = 0 Or (radio_deli.Checked = False And radio_nedeli.Checked = False) Then
                MsgBox(deklaracije.Prevedi(256))
            Else
                If MsgBox(deklaracije.Prevedi(767), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    strSQL = "UPDATE SIS_SPR SET ID_GL_PROF = " & CType(cmb_profil.SelectedItem, UredjeniPar).Drugi
                    strSQL = strSQL & ", DELI_STAKLO = " & vratiDeljenje()
                    strSQL = strSQL & ", POV_DE = " & CType(desno.SelectedItem, UredjeniPar).Drugi
                    strSQL = strSQL & ", POV_LE = " & CType(levo.SelectedItem, UredjeniPar).Drugi
                    strSQL = strSQL & ", POV_GO = " & CType(gore.SelectedItem, UredjeniPar).Drugi
                    strSQL = strSQL & ", POV_DO = " & CType(dole.SelectedItem, UredjeniPar).Drugi
                    strSQL = strSQL & ", ID_GRP_PROF= " & id_grp_prof
                    ' The profile combo is locked in edit mode, so the SET and WHERE profile ids
                    ' come from the same record.
                    strSQL = strSQL & " WHERE ID_GL_PROF = " & id_sprosne
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    MainFrame.DefInstance.OpenPro.SelektujKombo()
                    brojStr = 1
                    porukaStr = deklaracije.Prevedi(237)
                    deklaracije.NapraviLockFajl(brojStr, porukaStr)
                    MainFrame.VB7Forms.Forms.Remove(Me)
                    Me.Close()
                End If
            End If
			
		End If
	End Sub
	
	Private Sub btn_zatvori_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_zatvori.Click
		MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
	End Sub
	
	Private Sub cmb_grp_prof_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged
		
        ' Every group change clears and re-enables the profile list, so no profiles from the
        ' previous group remain.
        cmb_profil.Items.Clear()
		cmb_profil.Enabled = True
		
		If cmb_grp_prof.SelectedIndex = 0 Then
			Exit Sub
		End If
		
        id_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
		strSQL = "SELECT ID_GL_PROF, IME_GL_PROF, SIFRA_GL_PROF, ID_TIP_PROF FROM GL_PROF "
        strSQL = strSQL & " WHERE ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
		' Rows with ID_TIP_PROF equal to Integer.MaxValue are dropped in SQL. The remaining rows
		' are kept only when ProveriTipProfila with argument 5 returns True.
		strSQL = strSQL & " AND ID_TIP_PROF <> " & Integer.MaxValue & " "
		
        SprosneSet.Open(strSQL, MainFrame.DefInstance.conn)
        With SprosneSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    If OpenPROmain2.ProveriTipProfila(Integer.Parse(CStr(.Fields("id_tip_prof").Value)), 5) Then
                        ' Shown as "SIFRA - IME", with the GL_PROF id as the item value.
                        unos = .Fields("SIFRA_GL_PROF").Value.ToString & " - " & .Fields("IME_GL_PROF").Value.ToString
                        cmb_profil.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                    End If
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        SprosneSet.Close()

	End Sub
	
	Private Sub cmb_profil_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_profil.SelectedIndexChanged
		If cmb_profil.Items.Count <> 0 And cmb_profil.SelectedIndex > 0 Then
            id_sprosne = CType(cmb_profil.SelectedItem, UredjeniPar).Drugi
		End If
	End Sub
	
	Private Sub Sprosne_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		' Covers the loadForm constructor: localization, registration and filling are all skipped.
		If Not loadForm Then Exit Sub
		
        ApplyLocalization(CInt(stanje))

		' Registered here and removed by both the close path and the save paths.
		MainFrame.VB7Forms.Forms.Add(Me)
		
		With gore
            ' The item order (blank -1, code 2, code 3) is what vratiIndexKomboa assumes. The same
            ' order is used for all four combos.
            .Items.Add(New UredjeniPar("", -1))
            .Items.Add(New UredjeniPar(deklaracije.Prevedi(676), 2)) 'UP
            .Items.Add(New UredjeniPar(deklaracije.Prevedi(677), 3)) 'NA
		End With
		
		With dole
            .Items.Add(New UredjeniPar("", -1))
            .Items.Add(New UredjeniPar(deklaracije.Prevedi(676), 2)) 'UP
            .Items.Add(New UredjeniPar(deklaracije.Prevedi(677), 3)) 'NA
		End With
		
		With levo
            .Items.Add(New UredjeniPar("", -1))
            .Items.Add(New UredjeniPar(deklaracije.Prevedi(676), 2)) 'UP
            .Items.Add(New UredjeniPar(deklaracije.Prevedi(677), 3)) 'NA
		End With
		
		With desno
            .Items.Add(New UredjeniPar("", -1))
            .Items.Add(New UredjeniPar(deklaracije.Prevedi(676), 2)) 'UP
            .Items.Add(New UredjeniPar(deklaracije.Prevedi(677), 3)) 'NA
		End With
		
		' Runs after the direction items exist, because edit mode sets their SelectedIndex from
		' stored codes.
		popunikontrole()
		
	End Sub
	
	''' <summary>
	''' Maps a stored code to a combo index: 2 gives 1, 3 gives 2, and anything else (for example 0)
	''' gives 0, the blank entry.
	''' </summary>
	Public Function vratiIndexKomboa(ByRef povezivanje As Integer) As Integer
		
		Dim indeks As Integer = 0
		
		Select Case povezivanje
			Case 2
				indeks = 1
			Case 3
				indeks = 2
		End Select
		Return indeks
	End Function

	''' <summary>
	''' 0 checks radio_nedeli and any other value checks radio_deli, which mirrors vratiDeljenje.
	''' </summary>
	Public Sub podesiRadio(ByVal vrednost As Integer)
		
		If vrednost = 0 Then
			radio_nedeli.Checked = True
		Else
			radio_deli.Checked = True
		End If
		
	End Sub
	
	''' <summary>
	''' Returns 0 only when radio_nedeli is checked, otherwise 1. The value is written to
	''' DELI_STAKLO.
	''' </summary>
	Public Function vratiDeljenje() As Short
        If radio_nedeli.Checked = True Then
            vratiDeljenje = 0
        Else
            vratiDeljenje = 1
        End If
	End Function
End Class
