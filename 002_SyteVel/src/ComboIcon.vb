''' <summary>
''' Owner-draws a ComboBox so each item shows an icon from its ImageList followed by its text,
''' taking the icon index from ComboBoxIconItem entries. The constructor's OwnerDrawVariable mode
''' and 32-pixel item height make OnDrawItem paint each item. Items that are not ComboBoxIconItem,
''' or any drawing error, fall back to plain text. ComboBoxIconItem's ToString returns its text, so
''' the fallback and the edit area show the same string.
''' </summary>
Public Class ComboIcon
    Inherits ComboBox

    ''' <summary>
    ''' Starts as an empty ImageList until the property setter replaces it. OnDrawItem reads its
    ''' ImageSize to place the text beside the icon.
    ''' </summary>
    Private ListaImg1 As New ImageList

    Public Property ImageList() As ImageList
        Get
            Return (ListaImg1)
        End Get
        Set(ByVal value As ImageList)
            ListaImg1 = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        Me.DrawMode = DrawMode.OwnerDrawVariable
        ItemHeight = 32

    End Sub


    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        e.DrawBackground()
        e.DrawFocusRectangle()

        Dim oItem As New ComboBoxIconItem
        Dim ZeSize As New Size
        Dim ZeRect As New Rectangle
        

        ZeSize = ListaImg1.ImageSize
        ZeRect = e.Bounds
        ' Each row is painted 32 pixels high to match ItemHeight, whatever the bounds supplied.
        ZeRect.Height = 32
        Using oBrush As New SolidBrush(e.ForeColor)
        Try
            ' DirectCast throws for items of any other type, and Items(-1) throws too; both cases
            ' go to the catch, which draws plain text.
            oItem = DirectCast(Me.Items(e.Index), ComboBoxIconItem)

            'Draw text and image if the item has an image index
            If (oItem.ImageIndex <> -1) Then
                ImageList.Draw(e.Graphics, ZeRect.Left, ZeRect.Top, oItem.ImageIndex)
                ' With 16×16 images, the text starts 16 pixels right of the icon's left edge.
                e.Graphics.DrawString(oItem.Text, e.Font, oBrush, ZeRect.Left + ZeSize.Width, ZeRect.Top)
            Else
                e.Graphics.DrawString(oItem.Text, e.Font, oBrush, ZeRect.Left, ZeRect.Top)
            End If

        
        Catch ex As Exception
            ' Index -1 means no item is being drawn, so the control's own Text is painted instead.
            If e.Index <> -1 Then
                e.Graphics.DrawString(Me.Items(e.Index).ToString(), e.Font, oBrush, ZeRect.Left, ZeRect.Top)
            Else
                e.Graphics.DrawString(Me.Text, e.Font, oBrush, ZeRect.Left, ZeRect.Top)
            End If
        End Try
        End Using

        ' The base call raises DrawItem after the custom painting, so external handlers can draw
        ' on top.
        MyBase.OnDrawItem(e)
    End Sub

End Class

''' <summary>
''' Item type held in ComboIcon: display text, a key, and an image index where -1 means no icon.
''' </summary>
Friend Class ComboBoxIconItem
#Region " Member Variables "

    Private _text As String
    Private _key As String
    ''' <summary>
    ''' -1 makes OnDrawItem draw only text; the one- and zero-argument constructors keep this
    ''' default.
    ''' </summary>
    Private _imageIndex As Integer = -1

#End Region


#Region " Public Properties "

    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal Value As String)
            _text = Value
        End Set
    End Property

    Public Property Key() As String
        Get
            Return _key
        End Get
        Set(ByVal Value As String)
            _key = Value
        End Set
    End Property

    Public Property ImageIndex() As Integer
        Get
            Return _imageIndex
        End Get
        Set(ByVal Value As Integer)
            _imageIndex = Value
        End Set
    End Property

#End Region


#Region " Constructors "

    Public Sub New()
        _text = ""
    End Sub

    Public Sub New(ByVal text As String)
        _text = text
    End Sub

    Public Sub New(ByVal text As String, ByVal imageIndex As Integer, ByVal key As String)
        _text = text
        _imageIndex = imageIndex
        _key = key
    End Sub

#End Region


#Region " Public Method Overrides "

    ''' <summary>
    ''' ComboBox shows ToString for the edit area and the fallback drawing, so it returns the
    ''' display text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return _text
    End Function

#End Region

End Class
