''' <summary>
''' Holds one part record that pairs a fixed old ID with a new ID, along with a type, a whole-number
''' multiplicity and a formula string. The new ID starts at -1 and is filled in later. After
''' construction, only the new ID and the exists flag (which starts False) can change, so callers
''' record a mapping or presence by setting those two.
''' </summary>
Public Class Deo_opreme

    Private _id_stari As Integer, _id_novi As Integer
    Private _tip As TIP_DELA
    Private _visestruki As Integer
    Private _formula As String
    Private _postoji As Boolean

    Public Enum TIP_DELA
        TD_PROFIL = 0
        TD_OJACANJE = 2
        TD_GUMA = 4
        TD_DOD_PROF = 6
    End Enum

    Public Sub New(ByVal id_stari As Integer, ByVal tip As TIP_DELA, ByVal visestruki As Integer, ByVal formula As String)
        _id_stari = id_stari
        ' -1 marks that no new ID has been assigned yet.
        _id_novi = -1
        _tip = tip
        _visestruki = visestruki
        _formula = formula
        _postoji = False

    End Sub

    Public ReadOnly Property ID_stari() As Integer
        Get
            Return _id_stari
        End Get
    End Property

    Public Property ID_novi() As Integer
        Get
            Return _id_novi
        End Get
        Set(ByVal Value As Integer)
            _id_novi = Value
        End Set
    End Property

    Public ReadOnly Property Tip() As TIP_DELA
        Get
            Return _tip
        End Get
    End Property

    Public Property Postoji() As Boolean
        Get
            Return _postoji
        End Get
        Set(ByVal Value As Boolean)
            _postoji = Value
        End Set
    End Property


    Public ReadOnly Property Visestruki() As Integer
        Get
            Return _visestruki
        End Get
    End Property


    Public ReadOnly Property Formula() As String
        Get
            Return _formula
        End Get
    End Property


End Class
