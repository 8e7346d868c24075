Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports WindowsApplication1
Imports Xunit

''' <summary>
''' Drives frmMain as a user would and checks what its labels show, using the Music folder beside
''' the test assembly as fixture data. Drops are simulated by calling the protected OnDragDrop
''' through reflection with a FileDrop path. Private formatting methods are reached the same way,
''' both to test them directly and to build expected size text from real file lengths. Totals build
''' up across drops within one form, so each test's later steps depend on its earlier ones.
''' </summary>
Public Class frmMainTests

    ' a.mp3 (2 s, no title), broken.mp3 (not audio), notes.txt and Album/b.wma (1 s, title "Tone B").
    Private Shared ReadOnly Music As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Music")
    Private Shared ReadOnly Album As String = Path.Combine(Music, "Album")

    ''' <summary>
    ''' Each caller disposes the returned form through Using.
    ''' </summary>
    Private Shared Function Shown() As frmMain
        Dim form As New frmMain
        form.Show()
        Return form
    End Function

    Private Shared Sub Drop(ByVal form As frmMain, ByVal path As String)
        Dim data As New DataObject(DataFormats.FileDrop, New String() {path})
        ' OnDragDrop is Protected, so only a NonPublic, Instance lookup finds it; invoking it
        ' raises DragDrop as a real drop would.
        Dim onDragDrop As MethodInfo = GetType(Form).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance)
        onDragDrop.Invoke(form, New Object() {New DragEventArgs(data, 0, 0, 0, DragDropEffects.All, DragDropEffects.All)})
    End Sub

    ''' <summary>
    ''' A misspelled rule name makes GetMethod return Nothing, and the call then throws
    ''' NullReferenceException.
    ''' </summary>
    Private Shared Function Formatted(ByVal form As frmMain, ByVal rule As String, ByVal value As Long) As String
        Return CStr(GetType(frmMain).GetMethod(rule, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, New Object() {value}))
    End Function

    ''' <summary>
    ''' A path listed twice counts twice, matching a folder dropped twice.
    ''' </summary>
    Private Shared Function SizeOf(ByVal ParamArray files As String()) As Long
        Dim total As Long
        For Each file As String In files
            total += New FileInfo(file).Length
        Next
        Return total
    End Function

    ''' <summary>
    ''' The state after start or reset: a blank status and "-" for every total.
    ''' </summary>
    Private Shared Sub AssertNoTotals(ByVal form As frmMain)
        Assert.Equal("", form.lblStatus.Text)
        Assert.Equal("-", form.lblFiles.Text)
        Assert.Equal("-", form.lblSize.Text)
        Assert.Equal("-", form.lblDuration.Text)
    End Sub

    <Fact>
    Public Sub StartShowsTitleAndEmptyTotals()
        Using form As frmMain = Shown()
            Assert.Equal("MP3Duration 1.0.0", form.Text)
            AssertNoTotals(form)
        End Using
    End Sub

    <Fact>
    Public Sub DroppedFoldersAddUpTheirAudioFiles()
        Using form As frmMain = Shown()
            Dim a As String = Path.Combine(Music, "a.mp3"), broken As String = Path.Combine(Music, "broken.mp3")
            Dim b As String = Path.Combine(Album, "b.wma")

            ' notes.txt is skipped but broken.mp3 counts with 0 seconds, so there are 3 files and
            ' 2 + 0 + 1 = 3 seconds.
            Drop(form, Music)
            Assert.Equal("3", form.lblFiles.Text)
            Assert.Equal(Formatted(form, "FormatBytes", SizeOf(a, broken, b)), form.lblSize.Text)
            Assert.Equal("3 seconds", form.lblDuration.Text)
            Assert.StartsWith("Tone B  (", form.lblStatus.Text)

            ' Totals add to the earlier ones: b.wma again gives 4 files and 4 seconds.
            Drop(form, Album)
            Assert.Equal("4", form.lblFiles.Text)
            Assert.Equal(Formatted(form, "FormatBytes", SizeOf(a, broken, b, b)), form.lblSize.Text)
            Assert.Equal("4 seconds", form.lblDuration.Text)

            ' A single non-audio file changes nothing.
            Drop(form, Path.Combine(Music, "notes.txt"))
            Assert.Equal("4", form.lblFiles.Text)
            Assert.Equal("4 seconds", form.lblDuration.Text)

            ' A subfolder that may not be read is left out, and the rest of the folder still counts.
            Dim root As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
            Dim locked As String = Path.Combine(root, "Locked")
            Directory.CreateDirectory(locked)
            File.Copy(a, Path.Combine(root, "a.mp3"))
            File.Copy(a, Path.Combine(locked, "a.mp3"))
            ' With all permissions removed, Locked can't be listed; only root's copy adds, giving
            ' 4 + 1 = 5 files and 4 + 2 = 6 seconds, and both buttons are enabled again
            ' afterwards.
            Process.Start("chmod", "0 " & locked).WaitForExit()
            Try
                Drop(form, root)
                Assert.Equal("5", form.lblFiles.Text)
                Assert.Equal("6 seconds", form.lblDuration.Text)
                Assert.True(form.cmdAddFolder.Enabled And form.cmdReset.Enabled)
            Finally
                ' Permissions must come back first, or Directory.Delete can't remove Locked's
                ' contents.
                Process.Start("chmod", "700 " & locked).WaitForExit()
                Directory.Delete(root, True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ResetTotalsClearsThemAndCountingStartsAgain()
        Using form As frmMain = Shown()
            Drop(form, Music)
            form.cmdReset.PerformClick()
            AssertNoTotals(form)

            Drop(form, Album)
            Assert.Equal("1", form.lblFiles.Text)
            Assert.Equal("1 second", form.lblDuration.Text)

            ' Reset Totals clicked while a folder is being summed does nothing.
            AddHandler form.lblStatus.TextChanged, Sub() form.cmdReset.PerformClick()
            ' Reset is clicked on every status change during this sum, yet the totals still reach
            ' 1 + 3 = 4 files and 1 + 3 = 4 seconds.
            Drop(form, Music)
            Assert.Equal("4", form.lblFiles.Text)
            Assert.Equal("4 seconds", form.lblDuration.Text)
        End Using
    End Sub

    <Fact>
    Public Sub FormatRules()
        ' The invariant culture fixes "." as the decimal separator expected in "1.5 GB".
        Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        Using form As New frmMain
            Assert.Equal("", Formatted(form, "FormatTime", 0))
            ' 90061 = 86400 + 3600 + 60 + 1, so each unit appears once, in singular form.
            Assert.Equal("1 day, 1 hour, 1 minute, 1 second", Formatted(form, "FormatTime", 90061))
            Assert.Equal("2 months, 2 days, 2 hours, 2 minutes, 2 seconds", Formatted(form, "FormatTime", 2 * 2592000 + 2 * 86400 + 2 * 3600 + 2 * 60 + 2))
            ' Units that come to zero are left out, so only the month and the minute show.
            Assert.Equal("1 month, 1 minute", Formatted(form, "FormatTime", 2592000 + 60))

            Assert.Equal("500 KB", Formatted(form, "FormatBytes", 500 * 1024))
            Assert.Equal("5 MB", Formatted(form, "FormatBytes", 5 * 1024 * 1024))
            ' 3 × 512 × 1024 × 1024 bytes is 1.5 times 1024³.
            Assert.Equal("1.5 GB", Formatted(form, "FormatBytes", 3L * 512 * 1024 * 1024))
        End Using
    End Sub

End Class
