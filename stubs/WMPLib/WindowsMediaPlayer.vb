' Stand-in for Windows Media Player's COM library (WMPLib), which can't be had off Windows:
' only the members that frmMain calls.
Public Class WindowsMediaPlayer

    Public Function newPlaylist(ByVal name As String, ByVal url As String) As IWMPPlaylist
        Return New IWMPPlaylist
    End Function

    Public Function newMedia(ByVal url As String) As IWMPMedia
        Return New IWMPMedia(url)
    End Function

End Class
