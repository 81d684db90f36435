' Form code for copying a named item into another profile group. On load it shows the current
' group and item names, pre-fills the new name with the old one, and fills a combo with the other
' groups. Cancelling removes the form from the main frame's open-form list before closing.
Option Strict Off
Option Explicit On

Imports SourceGrid2
Partial Friend Class kopiranje_roletni
	Inherits LocalizedForm

	'deklaracije varijabli

	Private Sub btn_odustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani.Click

        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()

	End Sub
	
	''' <summary>
	''' Lists every GRP_PROF row except the original group as a name/ID pair and preselects the
	''' first; on an empty result the BOF/EOF test skips the loop, leaving the combo empty with no
	''' selection.
	''' </summary>
	Public Sub popunikomboSerija()

        cmb_nova_grp_prof.Items.Clear()
        strSQL = "SELECT * FROM GRP_PROF " & _
            "WHERE ID_GRP_PROF <> " & id_orig_grp_prof

        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)

        With KopiranjeSet

            If .BOF = False And .EOF = False Then

                .MoveFirst()

                Do

                    cmb_nova_grp_prof.Items.Add(New UredjeniPar(.Fields("IME_GRP_PROF").Value, Integer.Parse(CStr(.Fields("id_grp_prof").Value))))

                    .MoveNext()
                Loop Until .EOF = True

            End If

        End With

        KopiranjeSet.Close()

        If cmb_nova_grp_prof.Items.Count > 0 Then
            cmb_nova_grp_prof.SelectedIndex = 0
        End If

    End Sub
    Private Sub kopiranje_roletni_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A form created with loadForm False neither localizes nor registers itself.
        If Not loadForm Then Exit Sub

        ApplyLocalization(0)
        MainFrame.VB7Forms.Forms.Add(Me)

        txt_grp_prof.Text = naziv_grp_prof
        id_orig_grp_prof = id_orig_grp_prof
        txt_naziv.Text = naziv_sis_roletne
        txt_naziv_nove.Text = naziv_sis_roletne
        id_sis_roletne = id_sis_roletne

        Call popunikomboSerija() 'poziv rutine za popunjavanje kombo liste za izbor serije u koju se kopira

    End Sub
End Class
