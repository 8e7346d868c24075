' Stand-in for Windows Media Player's COM library (WMPLib): one media file, read through TagLibSharp.
Public Class IWMPMedia

    Public ReadOnly Property sourceURL As String
    Public ReadOnly Property name As String
    ' In seconds.
    Public ReadOnly Property duration As Double

    Friend Sub New(ByVal url As String)
        sourceURL = url
        ' A file that can't be read keeps duration 0 and its file name, as the player does.
        Try
            Using file As TagLib.File = TagLib.File.Create(url)
                name = file.Tag.Title
                duration = file.Properties.Duration.TotalSeconds
            End Using
        Catch ex As TagLib.CorruptFileException
        Catch ex As TagLib.UnsupportedFormatException
        End Try
        If String.IsNullOrEmpty(name) Then name = IO.Path.GetFileNameWithoutExtension(url)
    End Sub

End Class
