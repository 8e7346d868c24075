' Totals the play time and size of the .wma and .mp3 files found in folders that are dropped on
' the form or picked in a folder dialog. Each added folder is walked with its subfolders, and its
' matching files are appended to a Windows Media Player playlist while the file count and byte
' total grow. CalculateDuration then reads each queued item's duration into a running total and
' empties the playlist, so it must follow the queuing. FileSize and TotalTime carry over between
' additions until Reset zeroes them.
Option Strict On
Imports WMPLib

Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private plyr As New WindowsMediaPlayer
    ''' <summary>
    ''' Holds only the items queued since the last sum; CalculateDuration clears it, so each added
    ''' file is counted once.
    ''' </summary>
    Private plyList As IWMPPlaylist = plyr.newPlaylist("plyList", "")

    Private FileSize As Long, TotalTime As Double

    Private Sub frmMain_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop

        Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop, True), String())

        For i As Integer = 0 To files.Length - 1
            ' Only folders are queued; a dropped file just beeps.
            If IO.Directory.Exists(files(i)) Then
                QueueDirectory(files(i))
            Else
                Beep()
            End If
        Next

        ' Takes focus and lets the form repaint before the long summing loop starts.
        Focus()
        Application.DoEvents()

        CalculateDuration()

    End Sub

    Private Sub frmMain_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub QueueDirectory(ByVal DirName As String)

        Dim Info As New IO.DirectoryInfo(DirName)
        Dim Ext As String
        Dim Media As IWMPMedia

        Cursor = Cursors.WaitCursor
        cmdAddFolder.Enabled = False
        cmdReset.Enabled = False

        For Each i As IO.FileInfo In ReadableFiles(Info)

            ' The last four characters, lower-cased, serve as the extension, so "Song.MP3" gives
            ' ".mp3".
            Ext = i.FullName.Substring(i.FullName.Length - 4).ToLower

            If Ext = ".wma" Or Ext = ".mp3" Then

                Media = plyr.newMedia(i.FullName)
                plyList.appendItem(Media)

                ' The count lives in the label text; after Reset it reads "-", which Val turns
                ' into 0, so the first file shows 1.
                lblFiles.Text = CStr(Val(lblFiles.Text) + 1)
                FileSize += FileLen(i.FullName)
                lblSize.Text = FormatBytes(FileSize)

            End If

        Next

        Cursor = Cursors.Default
        cmdAddFolder.Enabled = True
        cmdReset.Enabled = True

    End Sub

    Private Function ReadableFiles(ByVal Info As IO.DirectoryInfo) As List(Of IO.FileInfo)

        ' Lists the files of the folder and all its subfolders. A subfolder the user may not read
        ' is left out, so it does not stop the rest, as on a drive root.
        Dim Files As New List(Of IO.FileInfo)

        Try
            Files.AddRange(Info.GetFiles())
            For Each d As IO.DirectoryInfo In Info.GetDirectories()
                Files.AddRange(ReadableFiles(d))
            Next
        Catch ex As UnauthorizedAccessException
        End Try

        Return Files

    End Function

    Private Sub CalculateDuration()

        If plyList.count = 0 Then Exit Sub

        ' Busy until the sum is done: through DoEvents below, a folder added meanwhile would sum these
        ' items again and empty the list under this loop, and Reset would clear a half-done total.
        cmdAddFolder.Enabled = False : cmdReset.Enabled = False : AllowDrop = False

        ' With 10 items the maximum is 9, matching the 0 to 9 values set in the loop.
        ProgressBar.Maximum = plyList.count - 1

        Dim ffile As String, pos As Integer

        For i As Integer = 0 To plyList.count - 1

            ProgressBar.Value = i

            ffile = plyList.Item(i).sourceURL
            ' These steps keep the parent folder and the file name: for "C:\Music\Album\a.mp3" the
            ' last backslash gives "a.mp3", and the one before it gives "Album\a.mp3".
            pos = InStrRev(ffile, "\")
            If pos > 0 Then ffile = ffile.Substring(pos)
            pos = InStrRev(plyList.Item(i).sourceURL, "\", pos - 1)
            If pos > 0 Then ffile = plyList.Item(i).sourceURL.Substring(pos)

            lblStatus.Text = plyList.Item(i).name & "  (" & ffile & ")"

            ' The fractional seconds are kept in the total and rounded only for display.
            TotalTime += plyList.Item(i).duration
            lblDuration.Text = FormatTime(CLng(TotalTime))

            Application.DoEvents()

        Next

        ' Emptying the list lets the next addition sum only its own new items.
        plyList.clear()
        cmdAddFolder.Enabled = True : cmdReset.Enabled = True : AllowDrop = True

    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = Mid(My.Application.Info.Version.ToString, 1, My.Application.Info.Version.ToString.Length - 2)
        Me.Text = "MP3Duration " & Me.Text

        lblStatus.Text = ""

    End Sub

    Private Function FormatBytes(ByVal i As Long) As String

        ' Each step divides by 1024 and switches unit once the value reaches 1024, so 5,242,880
        ' bytes gives 5120 KB and shows "5 MB".
        Dim KB As Double = (i / 1024)

        If KB < 1024 Then
            Return Format(KB, "##,##0") & " KB"
        End If

        Dim MB As Double = (KB / 1024)

        If MB < 1024 Then
            Return Format(MB, "##,##0") & " MB"
        End If

        Dim GB As Double = (MB / 1024)

        Return Format(GB, "##,##0.0") & " GB"

    End Function

    ''' <summary>
    ''' Plural suffix: empty for exactly 1, otherwise "s".
    ''' </summary>
    Private Function S(ByVal i As Integer) As String
        If i = 1 Then Return ""
        Return "s"
    End Function

    Private Function FormatTime(ByVal i As Long) As String

        Dim MMo, DDy, HHr, Min, Sec As Integer
        Dim Ans As String = ""

        ' A month is counted as 30 days, and each unit is taken off before the next. For example,
        ' 90061 seconds gives "1 day, 1 hour, 1 minute, 1 second". Zero units are skipped, so 0
        ' returns an empty string.
        MMo = CInt(Math.Truncate(i / (30 * 86400)))
        If MMo > 0 Then Ans = MMo & " month" & S(MMo) : i -= (MMo * (30 * 86400))

        DDy = CInt(Math.Truncate(i / 86400))
        ' A comma goes in only when an earlier unit was written.
        If DDy > 0 Then If Ans <> "" Then Ans &= ", "
        If DDy > 0 Then Ans &= DDy & " day" & S(DDy) : i -= (DDy * 86400)

        HHr = CInt(Math.Truncate(i / 3600))
        If HHr > 0 Then If Ans <> "" Then Ans &= ", "
        If HHr > 0 Then Ans &= HHr & " hour" & S(HHr) : i -= (HHr * 3600)

        Min = CInt(Math.Truncate(i / 60))
        If Min > 0 Then If Ans <> "" Then Ans &= ", "
        If Min > 0 Then Ans &= Min & " minute" & S(Min) : i -= (Min * 60)

        Sec = CInt(i)
        If Sec > 0 Then If Ans <> "" Then Ans &= ", "
        If Sec > 0 Then Ans &= Sec & " second" & S(Sec)

        Return Ans

    End Function

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click

        ' The "-" placeholders read back as 0 through Val when counting resumes.
        lblDuration.Text = "-"
        lblFiles.Text = "-"
        lblSize.Text = "-"
        lblStatus.Text = ""
        ProgressBar.Value = 0

        FileSize = 0
        TotalTime = 0

    End Sub

    Private Sub cmdAddFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddFolder.Click

        Dim FBD As New FolderBrowserDialog

        FBD.ShowNewFolderButton = False
        FBD.ShowDialog()

        ' If the dialog is closed without choosing a folder, the path stays empty and nothing is
        ' queued.
        If FBD.SelectedPath = "" Then Exit Sub

        QueueDirectory(FBD.SelectedPath)

        CalculateDuration()

    End Sub

End Class
