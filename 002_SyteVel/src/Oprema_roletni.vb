''' <summary>
''' Holds a named record keyed by an old ID, with a new ID that starts at -1 until assigned, an
''' exists flag that starts False, and a list of elements.
''' </summary>
Public Class Oprema_roletni

    Private _id_stari As Integer, _id_novi As Integer
    Private _naziv As String
    Private _postoji As Boolean
    Private _elementi As ArrayList

    Public Sub New(ByVal id_stari As Integer, ByVal naziv As String)
        _id_stari = id_stari
        _id_novi = -1
        _naziv = naziv
        _postoji = False
        _elementi = New ArrayList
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

    Public ReadOnly Property Naziv() As String
        Get
            Return _naziv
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

    ''' <summary>
    ''' Read-only only means the reference can't be replaced; callers can add items directly to the
    ''' returned list, which starts empty rather than Nothing.
    ''' </summary>
    Public ReadOnly Property Elementi() As ArrayList
        Get
            Return _elementi
        End Get
    End Property


End Class
