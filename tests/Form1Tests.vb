Imports System.Resources
Imports System.Threading

' Each test gets its own working folder with its own resources.resx; the saved list in the
' shared data folder is put back as it was afterwards.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' The saved list lives in the shared per-machine data folder, outside the working folder, so
    ''' the constructor keeps its text and Dispose writes it back.
    ''' </summary>
    Private ReadOnly strSavedFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Idea Goldmine", "savedaffilates.txt")
    ''' <summary>
    ''' The GUID in N form gives each test instance its own temporary folder, so tests never share a
    ''' resources.resx.
    ''' </summary>
    Private ReadOnly strWorkFolder As String = Path.Combine(Path.GetTempPath(), "AffiliateTrackerTest" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Captured when the instance is built, before the constructor changes the current directory,
    ''' so Dispose can go back to it.
    ''' </summary>
    Private ReadOnly strOldDirectory As String = Environment.CurrentDirectory
    ''' <summary>
    ''' Stays Nothing when no saved list existed; Dispose then deletes whatever list the test wrote
    ''' instead of rewriting it.
    ''' </summary>
    Private ReadOnly strOldSaved As String
    ''' <summary>
    ''' Holds every process StartProgram starts, so Dispose can kill any that a failed test left
    ''' running.
    ''' </summary>
    Private ReadOnly lstStarted As New List(Of Process)

    ''' <summary>
    ''' xUnit builds a new instance for each test. From here on, relative paths in this process
    ''' resolve to the working folder, where WriteResx puts resources.resx.
    ''' </summary>
    Public Sub New()
        Call Directory.CreateDirectory(strWorkFolder)
        If (File.Exists(strSavedFile)) Then
            strOldSaved = File.ReadAllText(strSavedFile)
        End If
        Environment.CurrentDirectory = strWorkFolder
    End Sub

    ''' <summary>
    ''' Order matters: running programs are killed and waited for before the saved list is restored,
    ''' so none can write over the restored text afterwards.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p In lstStarted.Where(Function(x) Not x.HasExited)
            Call p.Kill()
            Call p.WaitForExit()
        Next
        Environment.CurrentDirectory = strOldDirectory
        ' File.Delete is silent when the test never created the list either, so this branch covers
        ' both cases.
        If (strOldSaved Is Nothing) Then
            Call File.Delete(strSavedFile)
        Else
            Call File.WriteAllText(strSavedFile, strOldSaved)
        End If
        ' Deleting recursively also removes anything the program wrote into the working folder,
        ' such as opened-links.txt.
        Call Directory.Delete(strWorkFolder, True)
    End Sub

#Region "HELPERS"
    ''' <summary>
    ''' Rewrites resources.resx from scratch on each call, always with txtName and txtCompanyName;
    ''' oExtra adds further keys whose values may be strings, booleans or bitmaps.
    ''' </summary>
    Private Sub WriteResx(strName As String, Optional oExtra As Dictionary(Of String, Object) = Nothing)
        Using rsxw As New ResXResourceWriter(Path.Combine(strWorkFolder, "resources.resx"))
            Call rsxw.AddResource("txtName", strName)
            Call rsxw.AddResource("txtCompanyName", "Test Company")
            If (oExtra IsNot Nothing) Then
                For Each kv In oExtra
                    Call rsxw.AddResource(kv.Key, kv.Value)
                Next
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The data folder is created first because WriteAllLines does not create directories; each
    ''' argument becomes one line, with "][" between its four fields.
    ''' </summary>
    Private Sub WriteSaved(ParamArray strLines As String())
        Call Directory.CreateDirectory(Path.GetDirectoryName(strSavedFile))
        Call File.WriteAllLines(strSavedFile, strLines)
    End Sub

    ''' <summary>
    ''' DoEvents lets the form's Load and first paint run before the caller inspects it; the caller
    ''' owns the form and disposes it.
    ''' </summary>
    Private Function ShowForm1() As Form1
        Dim frm As New Form1
        Call frm.Show()
        Call Application.DoEvents()
        Return frm
    End Function

    ''' <summary>
    ''' Find searches all descendants, not only direct children; when no control has the name, index
    ''' 0 throws and the test fails there.
    ''' </summary>
    Private Function FindControl(Of T As Control)(ctlParent As Control, strName As String) As T
        Return CType(ctlParent.Controls.Find(strName, True)(0), T)
    End Function

    ''' <summary>
    ''' All output is read before WaitForExit, because waiting first could stall a child whose pipe
    ''' is full; trimming turns no output into an empty string.
    ''' </summary>
    Private Function RunTool(strTool As String, strArgs As String) As String
        Using p = Process.Start(New ProcessStartInfo(strTool, strArgs) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            Dim strOut As String = p.StandardOutput.ReadToEnd()
            Call p.WaitForExit()
            Return strOut.Trim()
        End Using
    End Function

    ' Runs the built program as it is started for real, in the test's working folder.
    ' A shell command put first (strBefore) sets up the program's process before it starts.
    Private Function StartProgram(Optional strBefore As String = "") As Process
        ' bash runs strBefore, then exec replaces the shell with mono running the built program,
        ' so the returned Process is the program itself and Kill or WaitForExit act on it;
        ' strBefore must end with a separator such as ";".
        Dim p = Process.Start(New ProcessStartInfo("bash", "-c """ & strBefore & " exec mono '" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AffiliateTracker.exe") & "'""") With {.UseShellExecute = False, .WorkingDirectory = strWorkFolder})
        Call lstStarted.Add(p)
        Return p
    End Function

    ''' <summary>
    ''' Polls up to 100 times, 200 ms apart plus each search's own time, for a window whose name
    ''' matches strTitle exactly through the ^ and $ anchors.
    ''' </summary>
    Private Function WaitForWindow(strTitle As String) As String
        For a = 1 To 100
            Dim strId As String = RunTool("xdotool", "search --name ""^" & strTitle & "$""")
            If (strId <> "") Then
                ' After a hit, one more second gives the window time to finish drawing before
                ' clicks arrive; when several windows match, the first id is used.
                Call Thread.Sleep(1000)
                Return strId.Split(CChar(vbLf))(0)
            End If
            Call Thread.Sleep(200)
        Next
        Throw New TimeoutException("No window " & strTitle)
    End Function

    ' Clicks at a point of the window, relative to its top left corner.
    Private Sub ClickAt(strWindow As String, intX As Integer, intY As Integer)
        ' Coordinates are relative to the window; the 700 ms pause gives the program time to react
        ' before the next step.
        Call RunTool("xdotool", "mousemove --window " & strWindow & " " & intX & " " & intY & " click 1")
        Call Thread.Sleep(700)
    End Sub
#End Region

    <Fact>
    Public Sub StartShowsTitleAndSavedRowsPaddedTo20()
        Call WriteResx("Start Test")
        ' The middle line has only empty fields; the assertions expect it to be dropped, so Beta
        ' moves up to row 1 and row 2 is padding.
        Call WriteSaved("Alpha][10][5][http://a.example/x", "][][][", "Beta][20][7][")
        Using frm = ShowForm1()
            Assert.Equal("Start Test", frm.Text)
            Dim grd = FindControl(Of DataGridView)(frm, "grdMain")
            ' Two kept lines still give 20 rows, because the grid is filled up to that count.
            Assert.Equal(20, grd.Rows.Count)
            Assert.Equal({"Alpha", "10", "5", "http://a.example/x"}, Enumerable.Range(0, 4).Select(Function(c) CStr(grd.Item(c, 0).Value)))
            Assert.Equal("Beta", grd.Item(0, 1).Value)
            Assert.Null(grd.Item(0, 2).Value)
        End Using
    End Sub

    <Fact>
    Public Sub ShortSavedLineKeepsEveryRow()
        Call WriteResx("Short Line Test")
        ' "Broken][1" has only two fields, yet the lines before and after it must still load.
        Call WriteSaved("Alpha][10][5][http://a.example/x", "Broken][1", "Gamma][3][4][")
        Using frm = ShowForm1()
            Dim grd = FindControl(Of DataGridView)(frm, "grdMain")
            Assert.Equal(20, grd.Rows.Count)
            Assert.Equal({"Alpha", "Broken", "Gamma"}, Enumerable.Range(0, 3).Select(Function(r) CStr(grd.Item(0, r).Value)))
            ' CStr turns an unset cell into "", so the two absent fields pass whether empty or
            ' unset.
            Assert.Equal({"Broken", "1", "", ""}, Enumerable.Range(0, 4).Select(Function(c) CStr(grd.Item(c, 1).Value)))
        End Using
    End Sub

    <Fact>
    Public Sub MissingResxShowsMessageAndEnds()
        ' No WriteResx here: the working folder has no resources.resx, so an Error box appears
        ' instead of the main window.
        Call WriteSaved("Alpha][10][5][x")
        Dim p = StartProgram()
        ' Return dismisses the box; the program must then end on its own within 10 s.
        Call RunTool("xdotool", "key --window " & WaitForWindow("Error") & " Return")
        Assert.True(p.WaitForExit(10000))
        ' Ended at once: the empty grid was not saved over the list.
        Assert.Equal("Alpha][10][5][x", File.ReadAllText(strSavedFile).Trim())
    End Sub

    ' Points below are from the layout with no banners (the panel at (0, 30), the grid at (31, 39)
    ' in it, the copy column its last 24 pixels), scaled as Mono scales it with Liberation Sans:
    ' y 80 is in the first row, y 102 in the second.
    <Fact>
    Public Sub ExitSavesEditedRows()
        Call WriteResx("Exit Test")
        Call WriteSaved("Alpha][10][5][http://a.example/x")
        Dim p = StartProgram()
        Dim strWindow As String = WaitForWindow("Exit Test")
        ' x 40 lies just inside the grid, on the first row's first cell; Tab after typing commits
        ' the edit before the menu is used.
        Call ClickAt(strWindow, 40, 80)
        Call RunTool("xdotool", "type Gamma")
        Call RunTool("xdotool", "key Tab")
        Call ClickAt(strWindow, 20, 12) 'FILE
        Call ClickAt(strWindow, 25, 36) 'EXIT
        Assert.True(p.WaitForExit(10000))
        Dim strLines As String() = File.ReadAllLines(strSavedFile)
        ' The program writes one line for each of the 20 grid rows, and padding rows come out as
        ' "][][][".
        Assert.Equal(20, strLines.Length)
        Assert.Equal("Gamma][10][5][http://a.example/x", strLines(0))
        Assert.Equal("][][][", strLines(1))

        ' A write that fails (here no file may grow, as on a full disk) says so and keeps the old list.
        p = StartProgram("trap '' XFSZ; ulimit -f 0;")
        strWindow = WaitForWindow("Exit Test")
        Call ClickAt(strWindow, 20, 12) 'FILE
        Call ClickAt(strWindow, 25, 36) 'EXIT
        ' The failed write shows an Error box; after Return the program ends, and the list must
        ' read exactly as the first run left it.
        Call RunTool("xdotool", "key --window " & WaitForWindow("Error") & " Return")
        Assert.True(p.WaitForExit(10000))
        Assert.Equal(strLines, File.ReadAllLines(strSavedFile))
        ' Removes a .tmp file with the list's name from the shared folder; File.Delete does
        ' nothing when none is there.
        Call File.Delete(Path.ChangeExtension(strSavedFile, ".tmp"))
    End Sub

    <Fact>
    Public Sub CopyCellPutsLinkOnClipboard()
        Call WriteResx("Copy Test")
        Call WriteSaved("Alpha][10][5][http://a.example/x", "Beta][20][7][")
        Dim p = StartProgram()
        Dim strWindow As String = WaitForWindow("Copy Test")
        ' x 685 falls in the copy column and y 102 in Beta's row; its empty link must leave the
        ' clipboard empty without ending the program.
        Call ClickAt(strWindow, 685, 102) 'BETA: EMPTY LINK
        Assert.Equal("", RunTool("xclip", "-o -selection clipboard"))
        Assert.False(p.HasExited)
        ' The same column on Alpha's row puts its link on the clipboard, read back through xclip.
        Call ClickAt(strWindow, 685, 80) 'ALPHA
        Assert.Equal("http://a.example/x", RunTool("xclip", "-o -selection clipboard"))
    End Sub

    <Fact>
    Public Sub AboutShowsTitleAndCompany()
        Call WriteResx("About Test")
        Dim strShown As String = Nothing
        ' The test relies on the About box being shown modally inside PerformClick: the timer
        ' ticks on this thread while that call pumps messages, reads the labels and clicks OK.
        Using frm = ShowForm1(), tmr As New System.Windows.Forms.Timer With {.Interval = 300}
            AddHandler tmr.Tick, Sub()
                                     ' Stopping first keeps the tick from firing again while the
                                     ' box closes.
                                     Call tmr.Stop()
                                     Dim frmOpen As Form = Application.OpenForms.OfType(Of frmAbout)().First()
                                     strShown = FindControl(Of Label)(frmOpen, "lblSoftwareName").Text & "|" & FindControl(Of Label)(frmOpen, "lblCompanyName").Text
                                     Call FindControl(Of Button)(frmOpen, "btnOK").PerformClick()
                                 End Sub
            Call tmr.Start()
            Dim mnu = FindControl(Of MenuStrip)(frm, "MenuStrip1")
            Call CType(mnu.Items("HelpToolStripMenuItem"), ToolStripMenuItem).DropDownItems("AboutToolStripMenuItem").PerformClick()
        End Using
        ' strShown is set only if the timer fired while the menu click was still running;
        ' otherwise it stays Nothing and the assert fails.
        Assert.Equal("About Test|Test Company", strShown)
    End Sub

#Region "BANNERS"
    ' A real click at the middle of a control, while this thread handles the window's events.
    Private Sub ClickOn(ctl As Control)
        ' Integer division gives the control's centre in client coordinates, turned into screen
        ' coordinates because this xdotool call names no window.
        Dim pt As Point = ctl.PointToScreen(New Point(ctl.Width \ 2, ctl.Height \ 2))
        Using p = Process.Start(New ProcessStartInfo("xdotool", "mousemove " & pt.X & " " & pt.Y & " click 1") With {.UseShellExecute = False})
            Dim sw = Stopwatch.StartNew()
            ' Pumps messages until xdotool has exited and at least one second has passed, so the
            ' click reaches the form and its handler runs on this thread.
            Do While (Not p.HasExited OrElse sw.ElapsedMilliseconds < 1000)
                Call Application.DoEvents()
                Call Thread.Sleep(20)
            Loop
        End Using
    End Sub

    <Fact>
    Public Sub BannersShowAndOpenTheirOwnLinks()
        ' All three banners are on, each with a bitmap of a different size and its own link, so a
        ' swapped image or link shows in the asserts.
        Call WriteResx("Banner Test", New Dictionary(Of String, Object) From {
            {"chkInsertBottomAd", True}, {"chkInsertLeftAd", True}, {"chkInsertRightAd", True},
            {"bottom_png", New Bitmap(8, 2)}, {"left_png", New Bitmap(2, 8)}, {"right_png", New Bitmap(3, 8)},
            {"txtAdLink728x90", "http://bottom.example/"}, {"txtAdLink160x600_LEFT", "http://left.example/"}, {"txtAdLink160x600_RIGHT", "http://right.example/"}})
        Using frm = ShowForm1()
            ' Clicks go left, bottom, right, the order the expected file lists the links in.
            For Each strName In {"picLeftAd", "picBottomAd", "picRightAd"}
                Assert.True(FindControl(Of PictureBox)(frm, strName).Visible)
                Call ClickOn(FindControl(Of PictureBox)(frm, strName))
            Next
            Assert.Equal(New Size(2, 8), FindControl(Of PictureBox)(frm, "picLeftAd").Image.Size)
            Assert.Equal(New Size(8, 2), FindControl(Of PictureBox)(frm, "picBottomAd").Image.Size)
            Assert.Equal(New Size(3, 8), FindControl(Of PictureBox)(frm, "picRightAd").Image.Size)
        End Using
        Dim strOpened As String = Path.Combine(strWorkFolder, "opened-links.txt")
        ' Waits up to about 5 s for three lines, since opening links can finish after the form is
        ' gone.
        For a = 1 To 50
            If (File.Exists(strOpened) AndAlso File.ReadAllLines(strOpened).Length = 3) Then Exit For
            Call Thread.Sleep(100)
        Next
        Assert.Equal({"http://left.example/", "http://bottom.example/", "http://right.example/"}, File.ReadAllLines(strOpened))
    End Sub

    <Fact>
    Public Sub WindowSizeFollowsTheBannersThatAreOn()
        ' Only the left banner is set off here; the second WriteResx below replaces the file, and
        ' a new Form1 reads it afresh.
        Call WriteResx("Layout Test", New Dictionary(Of String, Object) From {{"chkInsertLeftAd", False}})
        Using frm = ShowForm1()
            ' 585 high on Windows: Mono scales the panel's height (510) by its own font's height.
            Assert.Equal(New Size(728, FindControl(Of Panel)(frm, "pnlMain").Height + 75), frm.Size)
            Assert.False(FindControl(Of PictureBox)(frm, "picLeftAd").Visible)
        End Using
        Call WriteResx("Layout Test", New Dictionary(Of String, Object) From {{"chkInsertBottomAd", True}, {"bottom_png", New Bitmap(8, 2)}})
        Using frm = ShowForm1()
            ' With the bottom banner on and the right one off, the width grows from 728 to 763, 35
            ' pixels more.
            Assert.Equal(763, frm.Width)
            Assert.True(FindControl(Of PictureBox)(frm, "picBottomAd").Visible)
            Assert.False(FindControl(Of PictureBox)(frm, "picRightAd").Visible)
        End Using
    End Sub
#End Region

    <Fact>
    Public Sub GetStringOccurencesCountsIgnoringCaseWithoutOverlap()
        Using frm As New Form1
            ' "Link LINK" holds "link" twice ignoring case; "aaa" holds "aa" once because matched
            ' text is not reused; no match gives 0.
            Assert.Equal(2, frm.GetStringOccurences("Link LINK", "link"))
            Assert.Equal(1, frm.GetStringOccurences("aaa", "aa"))
            Assert.Equal(0, frm.GetStringOccurences("abc", "x"))
        End Using
    End Sub

    <Fact>
    Public Sub ExtractFileFromResourceWritesTheResource()
        Dim strTarget As String = Path.Combine(strWorkFolder, "Form1.resources")
        Using frm As New Form1
            ' Writes the form's own embedded resources out to a file in the working folder.
            Call frm.ExtractFileFromResource("Affiliate_Tracker.Form1.resources", strTarget)
        End Using
        Using stream = GetType(Form1).Assembly.GetManifestResourceStream("Affiliate_Tracker.Form1.resources")
            ' Equal lengths show the whole stream was copied, not just a first buffer.
            Assert.Equal(stream.Length, New FileInfo(strTarget).Length)
        End Using
    End Sub

End Class
