' Stand-in for Windows Media Player's COM library (WMPLib): a list of media, in the order appended.
Public Class IWMPPlaylist

    Private ReadOnly Items As New List(Of IWMPMedia)

    Public ReadOnly Property count() As Integer
        Get
            Return Items.Count
        End Get
    End Property

    Public ReadOnly Property Item(ByVal index As Integer) As IWMPMedia
        Get
            Return Items(index)
        End Get
    End Property

    Public Sub appendItem(ByVal media As IWMPMedia)
        Items.Add(media)
    End Sub

    Public Sub clear()
        Items.Clear()
    End Sub

End Class
