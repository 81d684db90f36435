Partial Public Class OpenPROmain2

    ''' <summary>
    ''' The element kinds of the main dialog's tree; each node's Tag holds one. RE_NISTA marks a node
    ''' that only groups others.
    ''' </summary>
    Public Enum RADNI_ELEMENT
        ''' <summary>
        ''' No member has an explicit value, so values count up from 0 in listed order and RE_NISTA
        ''' is 0; a RADNI_ELEMENT never assigned equals RE_NISTA.
        ''' </summary>
        RE_NISTA
        RE_BOJA
        RE_STAKLO
        RE_GRUPA_TROSKOVA
        RE_RADNA_MESTA
        RE_KRITERIJUMI_GRUPISANJA
        RE_SIROVINA
        RE_SERIJA_PROFILA
        RE_KONVERZIJA_SERIJE
        RE_FOLIJE
        RE_PRIDRUZIVANJE_BOJE_PROFILI
        RE_TEZINSKA_GRUPA
        RE_IZVODJENJE_PROFILA
        RE_GUMA
        RE_KITLAJSNA
        RE_OJACANJE
        RE_DOD_PROF_PROFILA
        RE_PROFILI_PROFILA
        RE_PROFIL_RAM
        RE_PROFIL_KRILO
        RE_PROFIL_STUB
        RE_PROFIL_PRECKICA
        RE_PROFIL_LSTUB
        RE_PROFIL_PRODUZETAK
        RE_PROFIL_SPOJNICA
        RE_PROFIL_ADAPTER
        RE_OPREMA
        RE_OBRADA
        RE_KONSTRUKCIJA_KITLASJNI
        RE_KONSTRUKCIJA_STAKLO
        RE_KONSTRUKCIJA_RAM
        RE_KONSTRUKCIJA_KRILO
        RE_DORADE_POZICIJE
        RE_RASTER_CENA_POZICIJE
        RE_KONVERZIJA_ROLETNE
        RE_IZVODJENJE_ROLETNI
        RE_DOD_PROF_ROLETNI
        RE_PROFILI_ROLETNI
        RE_ROLETNA_KUTIJA
        RE_ROLETNA_VODJICA
        RE_ROLETNA_LAMELICA
        RE_ROLETNA_SPOJNICA
        RE_DORADA_ROLETNE
        RE_RASTER_CENA_ROL
        RE_KONSTRUKCIJA_ROLETNI
        ''' <summary>
        ''' PopuniKombo's hardware case leaves out RE_OKOVI_GRUPA, so its own node fills the combo
        ''' with profile groups, while the hardware kinds below it list hardware groups.
        ''' </summary>
        RE_OKOVI_GRUPA
        RE_PRIDRUZIVANJE_BOJE_OKOVI
        RE_OKOVI_POJED_DEO
        RE_OKOVI_IZVODJENJA
        RE_OKOVI_VRSTE
        RE_OKOVI_GRUPA_DELOVA
        RE_OKOVI_SETOVI
        ''' <summary>
        ''' The eighteen RE_OTV_ kinds tag the children of one RE_NISTA grouping node, added in this
        ''' same order.
        ''' </summary>
        RE_OTV_KIP
        RE_OTV_KKIP
        RE_OTV_OD
        RE_OTV_OL
        RE_OTV_ONL
        RE_OTV_OND
        RE_OTV_PKOL
        RE_OTV_PKOD
        RE_OTV_KOL
        RE_OTV_KOD
        RE_OTV_KNL
        RE_OTV_KND
        RE_OTV_HL
        RE_OTV_HD
        RE_OTV_PV
        RE_OTV_PH
        RE_OTV_KLV
        RE_OTV_NO
        ''' <summary>
        ''' Appending after RE_RASTER_OKOVA keeps every existing value; inserting earlier shifts all
        ''' later ones.
        ''' </summary>
        RE_RASTER_OKOVA
    End Enum

End Class
