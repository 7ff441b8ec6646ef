''' <summary>
''' Main's CNC toolbar (CNCStrip) following a machine through an MTConnect "current" document that
''' the test writes to a temporary file, and the MTConnectBuiltin reader underneath it.
''' </summary>
Public Class CncTrackingTests
    ''' <summary>
    ''' Default namespace for the documents Current builds. BuiltinRules passes a different one to
    ''' show that the reader takes the namespace from the document's root.
    ''' </summary>
    Private Const Ns13 As String = "urn:mtconnect.org:MTConnectStreams:1.3"

    ''' <summary>
    ''' An MTConnect "current" document; Nothing for an item leaves its node out.
    ''' </summary>
    Private Shared Function Current(ByVal line As String, ByVal pos As String, Optional ByVal ns As String = Ns13, Optional ByVal name As String = "Mill-T") As String
        ' The feed rates (1200, 1185.5) and the program (O1001) are fixed; only the line,
        ' position, namespace and device name vary. With name Nothing the stream becomes a bare
        ' Device element with no name attribute. A Nothing line still goes into the Block text as
        ' empty, so Current("N120", "1 2 3") gives the block "N120 G01 X1.5 Y2 Z-0.25 F1200",
        ' while a Nothing line gives " G01 ...".
        Return "<?xml version=""1.0""?><MTConnectStreams xmlns=""" & ns & """><Streams>" &
            If(name Is Nothing, "<Device>", "<DeviceStream name=""" & name & """>") &
            "<ComponentStream component=""Path""><Samples>" &
            "<PathFeedrate dataItemId=""p1_Fcmd"">1200</PathFeedrate><PathFeedrate dataItemId=""p1_Fact"">1185.5</PathFeedrate>" &
            If(pos Is Nothing, "", "<PathPosition dataItemId=""p1_pos"">" & pos & "</PathPosition>") &
            "</Samples><Events><Program>O1001</Program>" &
            If(line Is Nothing, "", "<Line>" & line & "</Line>") &
            "<Block>" & line & " G01 X1.5 Y2 Z-0.25 F1200</Block></Events></ComponentStream>" &
            If(name Is Nothing, "</Device>", "</DeviceStream>") & "</Streams></MTConnectStreams>"
    End Function

    Private Shared Function WriteCurrent(ByVal text As String, Optional ByVal path As String = Nothing) As String
        ' With no path, a new temporary file is made and its path is returned to serve as the
        ' machine URL. Later calls pass that path back, so the tracker polling the same URL reads
        ' the new document.
        If path Is Nothing Then path = IO.Path.GetTempFileName()
        File.WriteAllText(path, text)
        Return path
    End Function

    ''' <summary>The tracker as Main holds it (its Private WithEvents tbcnc_remote).</summary>
    Private Shared Function Remote(ByVal m As Main) As TrackMTRemote
        ' The tracker is only reachable through Main's private field, fetched by name, so renaming
        ' that field breaks every test that uses Remote.
        Return CType(UI.Member(m, "tbcnc_remote"), TrackMTRemote)
    End Function

    ''' <summary>Raises an event on the URL box's text box, as the user's key or focus change would.</summary>
    Private Shared Sub Raise(ByVal m As Main, ByVal onEvent As String, ByVal e As EventArgs)
        ' Control's protected On* methods are called through reflection on the text box inside the
        ' ToolStripTextBox, so the handlers Main attaches to that box run as if the user had
        ' acted. onEvent must name a Control method that takes one EventArgs-derived argument.
        GetType(Control).GetMethod(onEvent, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(m.tbcnc_url.TextBox, New Object() {e})
    End Sub

    Private Shared Sub TypeUrl(ByVal m As Main, ByVal url As String)
        ' Setting Text alone does not commit the URL. The Enter key press raised next is what
        ' makes Main take it, trimmed, into the tracker and the settings.
        m.tbcnc_url.Text = url
        Raise(m, "OnKeyPress", New KeyPressEventArgs(ControlChars.Cr))
    End Sub

    ''' <summary>Lets the tracker's timer run until cond holds (5 s at most).</summary>
    Private Shared Function Until(ByVal cond As Func(Of Boolean)) As Boolean
        Dim sw = Diagnostics.Stopwatch.StartNew()
        ' DoEvents lets the tracker's WinForms timer fire on this thread. The 5000 ms cap turns a
        ' condition that never holds into a failed assert rather than a hung test.
        While Not cond() AndAlso sw.ElapsedMilliseconds < 5000
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        ' The condition is checked once more after the loop, so one met on the last pass still
        ' counts. Callers wrap the result in Assert.True.
        Return cond()
    End Function

    <Fact>
    Public Sub TypedUrlIsKeptOnEnterAndLeave()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   Dim url = WriteCurrent(Current("N120", "1 2 3"))
                   ' The spaces around the URL check that Enter trims it before storing it in the
                   ' box, the tracker and the "MT Connect" settings.
                   TypeUrl(m, "  " & url & " ")
                   Assert.Equal(url, m.tbcnc_url.Text)
                   Assert.Equal(url, Remote(m).TrackURL)
                   Assert.Equal(url, UserSettings.QueryString("MT Connect", "Machine URL"))
                   m.tbcnc_url.Text = "file://" & url
                   Raise(m, "OnLeave", EventArgs.Empty)
                   Assert.Equal("file://" & url, UserSettings.QueryString("MT Connect", "Machine URL"))
               End Sub)
    End Sub

    <Fact>
    Public Sub TrackFollowsTheDocumentUntilStopped()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   ' A copy of the plate sample, so the designs other test classes open keep their order.
                   Dim plate = Path.Combine(Path.GetTempPath(), "track-plate.stpnc")
                   ' Overwrite is True so a leftover copy from an earlier run is replaced rather
                   ' than throwing.
                   File.Copy(Path.Combine(Path.GetDirectoryName(GetType(Main).Assembly.Location), "samples", "plate.stpnc"), plate, True)
                   m.OpenFile(plate)
                   ' Tracking exports the plate with block numbers: N3 is "Face plate", N4 "Mill slot".
                   Dim url = WriteCurrent(Current("N3", "1.5 2 -0.25"))
                   TypeUrl(m, url)
                   m.tbcnc_track.PerformClick()
                   Dim r = Remote(m)
                   Assert.True(r.Track)
                   Assert.Equal("Stop Tracking", m.tbcnc_track.Text)
                   ' The status reads as the device name, then the number from the Line event with
                   ' its N removed: "N3" becomes block 3.
                   Assert.True(Until(Function() m.tbcnc_status.Text = "Mill-T / block 3"))
                   ' The space-separated PathPosition "1.5 2 -0.25" is split into LastX, LastY and
                   ' LastZ.
                   Assert.Equal({1.5, 2, -0.25}, {r.LastX, r.LastY, r.LastZ})
                   Assert.Equal("Face plate", m.ctlExplore.Data.oFind.GetExecutableName(m.ctlExplore.Data.FocusExec))
                   ' Rewriting the same file is the machine moving on. The next poll picks up N4
                   ' and moves the focus to that block's workingstep.
                   WriteCurrent(Current("N4", "4 5 6"), url)
                   Assert.True(Until(Function() m.tbcnc_status.Text = "Mill-T / block 4"))
                   Assert.Equal({4.0, 5, 6}, {r.LastX, r.LastY, r.LastZ})
                   Assert.Equal("Mill slot", m.ctlExplore.Data.oFind.GetExecutableName(m.ctlExplore.Data.FocusExec))
                   ' A second click on the same button stops tracking, resets its text and marks
                   ' the status as disconnected.
                   m.tbcnc_track.PerformClick()
                   Assert.False(r.Track)
                   Assert.Equal("Start Tracking", m.tbcnc_track.Text)
                   Assert.Equal("Disconnected", m.tbcnc_status.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub PluginPaletteTracksTheMachineAtTheToolbarUrl()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   m.OpenFile(FileTests.Sample("plate.stpnc"))
                   Dim url = WriteCurrent(Current("N4", "4 5 6"))
                   TypeUrl(m, url)
                   ' The built-in reader found beside the program, as the plug-in settings dialog saves it.
                   ConnectCNCPlugin.ActivePlugin = ConnectCNCPlugin.ScanPlugins()(0)
                   ConnectCNCPlugin.SaveReg()
                   m.CNCTrackingPluginToolStripMenuItem.PerformClick()
                   Dim pal = m.CNCPluginPalette
                   Assert.True(ConnectCNCPlugin.IsConnected())
                   Assert.Equal("Mill-T", ConnectCNCPlugin.GetMachineDesc())
                   Dim prog = Path.Combine(Path.GetTempPath(), "plugin-track.nc")
                   ' The program file is deleted first, so the save dialog answered next does not
                   ' also ask to replace it.
                   File.Delete(prog)
                   UI.Answering(UI.Choosing(prog), Sub() pal.bnLoad.PerformClick())
                   pal.btTrack.PerformClick()
                   Dim focus = Function() m.ctlExplore.Data.oFind.GetExecutableName(m.ctlExplore.Data.FocusExec)
                   ' Load focuses the first workingstep; the machine is at N4 ("Mill slot"), then N3 ("Face plate").
                   Assert.True(Until(Function() focus() = "Mill slot"))
                   WriteCurrent(Current("N3", "1.5 2 -0.25"), url)
                   Assert.True(Until(Function() focus() = "Face plate"))
                   pal.btTrack.PerformClick()
                   pal.ClosePalette()
               End Sub)
    End Sub

    <Fact>
    Public Sub InfoWindowShowsTheMachineAndFollowsIt()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   Dim url = WriteCurrent(Current("N120", "1.5 2 -0.25"))
                   TypeUrl(m, url)
                   m.tbcnc_track.PerformClick()
                   ' Waiting for block 120 before opening the window ensures its fields are
                   ' already filled from a poll.
                   Assert.True(Until(Function() Remote(m).LastBlock = 120))
                   m.tbcnc_info.PerformClick()
                   Dim dlg = Application.OpenForms.OfType(Of DlgMTInfo)().Single()
                   Assert.True(dlg.Visible)
                   ' The expected numbers go through String.Format and ToString so they match the
                   ' current culture's decimal separator, as the window's fields do.
                   Assert.Equal({"Mill-T", "120", String.Format("{0} / {1} / {2}", 1.5, 2, -0.25), 1200.0.ToString(), 1185.5.ToString(), "O1001", "N120 G01 X1.5 Y2 Z-0.25 F1200"},
                                {dlg.txtMachine.Text, dlg.txtBlock.Text, dlg.txtPos.Text, dlg.txtFeedcmd.Text, dlg.txtFeedact.Text, dlg.txtProg.Text, dlg.txtCode.Text})
                   WriteCurrent(Current("N130", "4 5 6"), url)
                   ' The window keeps refreshing while it is open: the rewritten document's block
                   ' and position show without reopening it.
                   Assert.True(Until(Function() dlg.txtBlock.Text = "130"))
                   Assert.Equal("4 / 5 / 6", dlg.txtPos.Text)
                   ' The second click only hides the window; the same instance stays and its
                   ' Visible turns False.
                   m.tbcnc_info.PerformClick()
                   Assert.False(dlg.Visible)
                   m.tbcnc_track.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub EmptyOrWrongUrlShowsNotConnected()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   ' Blank text puts the prompt back into the box instead of a URL.
                   TypeUrl(m, "   ")
                   Assert.Equal("Machine URL", m.tbcnc_url.Text)
                   ' Leaving the box then keeps the prompt out of the URL.
                   Raise(m, "OnLeave", EventArgs.Empty)
                   Assert.Equal("", Remote(m).TrackURL)
                   Assert.Equal("", UserSettings.QueryString("MT Connect", "Machine URL"))
                   ' Both an empty URL and a path where no document exists fail to connect. Each
                   ' pass then checks the offline replay and that stopping resets the status.
                   For Each url In {"", Path.Combine(Path.GetTempPath(), "no-agent-here", "current")}
                       ' The empty case skips typing and relies on the URL cleared above.
                       If url <> "" Then TypeUrl(m, url)
                       m.tbcnc_track.PerformClick()
                       Assert.Equal("Can Not Connect", m.tbcnc_status.Text)
                       ' Unconnected, the tracker replays the exported program a block a tick.
                       Assert.True(Until(Function() Remote(m).LastBlock > 0))
                       m.tbcnc_track.PerformClick()
                       Assert.Equal("Disconnected", m.tbcnc_status.Text)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub SimulateStaysDisabledWithoutKey()
        UI.Run(Sub()
                   Dim m = UI.MainForm()
                   Assert.False(m.tbcnc_sim.Enabled)
                   ' Forcing Checked and then repainting the strip shows that the check does not
                   ' stick while the button is disabled.
                   m.tbcnc_sim.Checked = True
                   m.CNCStrip.Refresh()
                   Assert.False(m.tbcnc_sim.Checked)
                   Assert.False(Remote(m).SimRemove)
               End Sub)
    End Sub

    <Fact>
    Public Sub BuiltinRules()
        ' The namespace is taken from the document's root, "N120" reads as 120.
        Dim link As New stepnc_plugin.MTConnectBuiltin With {.ServerURL = WriteCurrent(Current("N120", "10.5 -3 20", "urn:example:streams:2.0"))}
        ' In a VB Dim, x, y and z all take the Double type; blk is Long.
        Dim blk As Long, x, y, z As Double
        Assert.True(link.LoadCNC())
        Assert.True(link.GetProgramPosition(blk, x, y, z))
        ' The array literal widens blk to Double, hence 120.0 on the expected side.
        Assert.Equal({120.0, 10.5, -3, 20}, {blk, x, y, z})
        Assert.Equal({"Mill-T", "O1001", "N120 G01 X1.5 Y2 Z-0.25 F1200"}, {link.GetMachineDesc(), link.GetProgName(), link.GetBlockCode()})
        Assert.Equal({1200.0, 1185.5}, {link.GetCommandedFeed(), link.GetActualFeed()})
        ' A malformed position or line zeroes that value and the poll still succeeds.
        link.ServerURL = WriteCurrent(Current("Nxyz", "1.5 abc 3"))
        ' A single bad token zeroes the whole position: x comes back 0 although "1.5" alone would
        ' parse.
        Assert.True(link.GetProgramPosition(blk, x, y, z))
        Assert.Equal({0.0, 0, 0, 0}, {blk, x, y, z})
        ' A missing position, line or machine name, or no document, fails the poll: not connected.
        For Each url In {WriteCurrent(Current("N120", Nothing)), WriteCurrent(Current(Nothing, "1 2 3")),
                         WriteCurrent(Current("N120", "1 2 3", name:=Nothing)), Path.Combine(Path.GetTempPath(), "no-agent-here", "current")}
            ' A new reader for each URL, so no state from the previous poll carries over. The URL
            ' is passed as the assert's message to identify the failing case.
            link = New stepnc_plugin.MTConnectBuiltin With {.ServerURL = url}
            Assert.False(link.LoadCNC(), url)
            Assert.False(link.IsConnected())
        Next
    End Sub
End Class
