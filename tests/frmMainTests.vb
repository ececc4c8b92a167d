Imports System.IO
Imports System.Net
Imports System.Reflection
Imports Xunit

' Each test starts frmMain as the program does and uses it through its controls and keys, with the
' stand-in server (run.sh) answering the program's web requests.
Public Class frmMainTests
    Implements IDisposable

    ''' <summary>
    ''' PRODUCT must equal Application.ProductName, which the message boxes in Updater and
    ''' modLanguage use as their caption, so a recorded box text contains it. VERSION must equal
    ''' Application.ProductVersion and the saved LastVersionRun.
    ''' </summary>
    Private Const PRODUCT As String = "BBC Live Radio"
    Private Const VERSION As String = "1.0.0"
    ''' <summary>
    ''' A Windows Forms timer ticks only while the UI thread pumps messages, such as inside a modal
    ''' MessageBox or InputBox loop or a DoEvents call. A dialog the form opens is therefore closed
    ''' from within its own message loop, at most about 100 ms after it appears.
    ''' </summary>
    Private WithEvents mTimer As New Timer With {.Interval = 100}
    ''' <summary>
    ''' Each closed window adds one entry: its caption, then the msgbox_text value if any, then each
    ''' top-level control's text, all joined by "|".
    ''' </summary>
    Private mBoxes As New List(Of String)
    ''' <summary>
    ''' When Nothing, windows are just closed. Otherwise this text goes into every TextBox and the
    ''' window's AcceptButton is clicked.
    ''' </summary>
    Private mReply As String
    ''' <summary>
    ''' Captured when the instance is built, so Dispose can restore it after a test points every
    ''' WebRequest at another proxy. xUnit builds a new instance for each test.
    ''' </summary>
    Private mProxy As IWebProxy = WebRequest.DefaultWebProxy

    ' Closes any window that opens over the main form (MessageBox, InputBox) and keeps its texts. An
    ' InputBox gets mReply typed in and is accepted.
    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
        ' ToList takes a snapshot because closing a form changes Application.OpenForms during the
        ' loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not TypeOf f Is frmMain Then
                ' Reads a non-public instance field named msgbox_text by reflection when the
                ' window's type has one. Otherwise that part of the entry stays empty.
                Dim field As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Dim text As String = f.Text & "|" & If(field Is Nothing, "", CStr(field.GetValue(f)))
                ' Each control's text is recorded before a TextBox is overwritten, so the entry
                ' keeps the InputBox's default text. The Ctrl+O test relies on this.
                For Each c As Control In f.Controls
                    text &= "|" & c.Text
                    If TypeOf c Is TextBox Then c.Text = mReply
                Next
                mBoxes.Add(text)
                ' When mReply is set, the window must have an AcceptButton, or this line throws.
                If mReply Is Nothing Then f.Close() Else f.AcceptButton.PerformClick()
            End If
        Next
    End Sub

    ''' <summary>
    ''' The timer starts before Show because Load runs inside Show and may open a modal warning, as
    ''' when the station feed fails. DoEvents then runs the messages still pending.
    ''' </summary>
    Private Function Start() As frmMain
        Dim f As New frmMain
        mTimer.Start()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' Lets the player's posted work run until the status text starts with the given text.
    Private Shared Function WaitFor(ByVal f As frmMain, ByVal status As String) As String
        ' After 10 seconds the loop gives up and returns the current text, so the caller's assert
        ' fails on the real status instead of hanging.
        Dim until As Date = Now.AddSeconds(10)
        Do Until f.lblStatus.Text.StartsWith(status) OrElse Now > until
            ' DoEvents runs the Open calls that IWMPControls.play posts with BeginInvoke, along
            ' with the StatusChange handlers they raise. Sleep keeps the loop from spinning.
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return f.lblStatus.Text
    End Function

    ''' <summary>
    ''' Invokes a protected Control method such as OnKeyDown or OnKeyPress. Reflection dispatches
    ''' virtually, so an override in frmMain runs just as it would for real input.
    ''' </summary>
    Private Shared Sub Raise(ByVal ctl As Control, ByVal name As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {e})
    End Sub

    ''' <summary>
    ''' Runs after every test. It leaves no open forms, so the next test's Start finds only its own
    ''' frmMain.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Dispose()
        WebRequest.DefaultWebProxy = mProxy
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub StartListsTheFeedStationsAndTheFixedOnes()
        Dim f As frmMain = Start()
        Assert.Equal({"Radio 1", "Radio 4", "bbc radio nowhere", "BBC World Service", "Classic FM", "National Public Radio (N.P.R)"}, _
                     f.lstStations.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        ' The first station is selected on load, so Listen can be used at once.
        Assert.Equal(0, f.lstStations.SelectedIndex)
        Assert.True(f.btnListen.Enabled)
        Assert.Equal(50, f.sliVolume.Value)
        Assert.Empty(mBoxes)
    End Sub

    <Fact>
    Public Sub UnreachableFeedWarnsAndListenDoesNothing()
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:9")
        Dim f As frmMain = Start()
        Assert.Contains("Failed to load the radio station list", Assert.Single(mBoxes))
        Assert.Contains(PRODUCT, mBoxes(0))
        ' With no stations loaded, listen and stop leave the player untouched: URL stays Nothing
        ' and playState keeps its default, wmppsUndefined (0).
        Raise(f, "OnKeyDown", New KeyEventArgs(Keys.NumPad5))
        Raise(f, "OnKeyDown", New KeyEventArgs(Keys.NumPad0))
        Assert.Null(f.wmp.URL)
        Assert.Equal(WMPLib.WMPPlayState.wmppsUndefined, f.wmp.playState)
    End Sub

    <Fact>
    Public Sub ListenPlaysThePlaylistsFirstStream()
        Dim f As frmMain = Start()
        Dim statuses As New List(Of String)
        AddHandler f.wmp.StatusChange, Sub() statuses.Add(f.lblStatus.Text)
        f.btnListen.PerformClick()
        ' The playlist is resolved within the click, so URL is already set. The states arrive only
        ' once WaitFor pumps the posted Open, which raises Transitioning, Buffering, then Playing.
        Assert.Equal("http://stream.example/bbc_radio_one.mp3", f.wmp.URL)
        Assert.Equal(PRODUCT & " - Radio 1", f.Text)
        Assert.True(f.btnStop.Enabled)
        WaitFor(f, "Playing Radio 1")
        Assert.Equal({"Opening audio...", "Buffering audio...", "Playing Radio 1"}, statuses)

        ' Enter in the list plays the selected station too; this one has an .m3u playlist.
        f.lstStations.SelectedIndex = 1
        ' ChrW(13) is Enter.
        Raise(f.lstStations, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        Assert.Equal("Playing Radio 4", WaitFor(f, "Playing Radio 4"))
    End Sub

    <Fact>
    Public Sub ListenGivesADirectStationsAddressAsItIs()
        Dim f As frmMain = Start()
        ' Index 4 is Classic FM in the order shown above. Its address is used as it is, and the
        ' player names the media after the path's last segment, "ClassicFMMP3".
        f.lstStations.SelectedIndex = 4
        Raise(f, "OnKeyDown", New KeyEventArgs(Keys.NumPad5))
        Assert.Equal("http://media-ice.musicradio.com/ClassicFMMP3", f.wmp.URL)
        Assert.Equal("Playing ClassicFMMP3", WaitFor(f, "Playing ClassicFMMP3"))
    End Sub

    <Fact>
    Public Sub PlaylistThatCannotBeFetchedShowsAMessage()
        Dim f As frmMain = Start()
        ' Set after Start, so the station list loads and only the playlist request fails.
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:9")
        f.btnListen.PerformClick()
        Assert.Contains("Failed to play radio station", Assert.Single(mBoxes))
        Assert.False(f.btnStop.Enabled)
    End Sub

    <Fact>
    Public Sub PlayerErrorIsShownAndListenIsBack()
        Dim f As frmMain = Start()
        f.lstStations.SelectedIndex = 2
        f.btnListen.PerformClick()
        ' Index 2 has no file behind it, so the server answers 404. Open catches the WebException,
        ' queues its message and raises ErrorEvent instead of reaching Playing.
        Assert.Contains("404", WaitFor(f, "Problem playing radio station: "))
        Assert.False(f.btnStop.Enabled)
        Assert.True(f.btnListen.Enabled)
        Assert.Empty(mBoxes)
    End Sub

    <Fact>
    Public Sub StopByEscapeAndNumPad0()
        Dim f As frmMain = Start()
        f.btnListen.PerformClick()
        WaitFor(f, "Playing Radio 1")
        ' ChrW(27) is Escape. Stop calls SetState directly, so the state changes without pumping.
        Raise(f, "OnKeyPress", New KeyPressEventArgs(ChrW(27)))
        Assert.Equal(WMPLib.WMPPlayState.wmppsStopped, f.wmp.playState)
        Assert.False(f.btnStop.Enabled)
        Assert.Equal("", f.lblStatus.Text)

        f.btnListen.PerformClick()
        ' Stop is pressed before the posted Open has run.
        Raise(f, "OnKeyDown", New KeyEventArgs(Keys.NumPad0))
        Assert.False(f.btnStop.Enabled)
    End Sub

    <Fact>
    Public Sub VolumeKeysStepByFiveAndClampAtTheEnds()
        Dim f As frmMain = Start()
        ' Worked example: 98 + 5 clamps to 100 and stays there. 3 − 5 clamps to 0 and stays there.
        ' From 0, one step up gives 5. The player's volume follows the slider each time.
        f.sliVolume.Value = 98
        Raise(f, "OnKeyDown", New KeyEventArgs(Keys.NumPad8))
        Assert.Equal(100, f.sliVolume.Value)
        Raise(f, "OnKeyDown", New KeyEventArgs(Keys.NumPad8))
        Assert.Equal(100, f.wmp.settings.volume)
        f.sliVolume.Value = 3
        Raise(f, "OnKeyDown", New KeyEventArgs(Keys.NumPad2))
        Assert.Equal(0, f.wmp.settings.volume)
        Raise(f, "OnKeyDown", New KeyEventArgs(Keys.NumPad2))
        Assert.Equal(0, f.sliVolume.Value)
        Raise(f, "OnKeyDown", New KeyEventArgs(Keys.NumPad8))
        Assert.Equal(5, f.wmp.settings.volume)
    End Sub

    <Fact>
    Public Sub CtrlOAsksForAnAddressAndPlaysIt()
        Dim f As frmMain = Start()
        f.lstStations.SelectedIndex = 3
        mReply = "http://stream.example/bbc_radio_fourfm.mp3"
        ' Ctrl+O is a single KeyData value. The InputBox offers the selected station's address,
        ' here index 3; mReply replaces it and is accepted.
        Raise(f, "OnKeyDown", New KeyEventArgs(Keys.O Or Keys.Control))
        Assert.Contains("|http://wsdownload.bbc.co.uk/worldservice/meta/live/shoutcast/mp3/eieuk.pls", Assert.Single(mBoxes))
        Assert.Equal("Playing Radio 4", WaitFor(f, "Playing Radio 4"))
    End Sub

    <Fact>
    Public Sub HelpAboutAndExit()
        Dim f As frmMain = Start()
        ' The F1 help box is recorded first, then the About box, which is why they sit at indices
        ' 0 and 1.
        Raise(f, "OnKeyDown", New KeyEventArgs(Keys.F1))
        f.mnuHelpAbout.PerformClick()
        Assert.Contains("Ctrl+O", mBoxes(0))
        Assert.Contains(PRODUCT & vbTab & VERSION, mBoxes(1))
        f.mnuFileExit.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub StationAndRegionAreSavedAndRestored()
        Dim f As frmMain = Start()
        Assert.Equal(VERSION, Global.BBCLiveRadio.My.MySettings.Default.LastVersionRun)
        f.lstStations.SelectedIndex = 2
        f.mnuOptionsInternational.PerformClick()
        f.Close()
        ' Reload rereads the stored settings, so the next Start sees what the form saved on Close.
        Global.BBCLiveRadio.My.MySettings.Default.Reload()
        f = Start()
        Assert.Equal(2, f.lstStations.SelectedIndex)
        Assert.True(f.mnuOptionsInternational.Checked)

        ' Back to the first station and UK for the other tests.
        f.lstStations.SelectedIndex = 0
        f.mnuOptionsUK.PerformClick()
        Assert.False(f.mnuOptionsInternational.Checked)
        f.Close()
        Global.BBCLiveRadio.My.MySettings.Default.Reload()
        Assert.Equal("UK", Global.BBCLiveRadio.My.MySettings.Default.UKOrInternational)
    End Sub

    <Fact>
    Public Sub ListenTakesTheRegionsAddress()
        Dim f As frmMain = Start()
        ' Only the in-memory station changes. Its .m3u playlist leads to the Radio 4 stream, which
        ' shows the International address was used.
        CType(f.lstStations.Items(0), clsStation).InternationalUrl = "http://stream.example/bbc_radio_fourfm.m3u"
        f.mnuOptionsInternational.PerformClick()
        Assert.False(f.mnuOptionsUK.Checked)
        f.btnListen.PerformClick()
        Assert.Equal("http://stream.example/bbc_radio_fourfm.mp3", f.wmp.URL)
    End Sub

    <Fact>
    Public Sub UpdateCheckAsksOnlyForANewerVersion()
        ' XmlDocument.Load accepts a file path as well as a web address. An equal version is not
        ' newer, so no box appears.
        Dim feed As String = Path.GetTempFileName()
        Dim current As New Version(VERSION)
        File.WriteAllText(feed, "<updates><version>" & current.ToString() & "</version><url>http://updates.example/</url></updates>")
        mTimer.Start()
        Updater.CheckForUpdates(feed)
        Application.DoEvents()
        Assert.Empty(mBoxes)
        ' Worked example: 1.1 against 1.0.0 compares Major and then Minor, and 1 > 0, so this one
        ' is newer and the box shows "1.1".
        File.WriteAllText(feed, "<updates><version>" & New Version(current.Major, current.Minor + 1).ToString() & "</version><url>http://updates.example/</url></updates>")
        Updater.CheckForUpdates(feed)
        Assert.Contains(current.Major & "." & (current.Minor + 1), Assert.Single(mBoxes))
        File.Delete(feed)
    End Sub

    <Fact>
    Public Sub FormAndMessagesAreTranslated()
        ' GetText reads Languages beside the program, and fr-FR gives the two-letter name "fr".
        ' Its cache reloads because the language changes.
        Dim folder As String = Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "Languages")
        Directory.CreateDirectory(folder)
        ' Each line splits at its first "=", so accelerator ampersands belong to the keys. "Stop"
        ' has no line and stays as it is.
        File.WriteAllLines(Path.Combine(folder, "fr.txt"), {"Listen=Ecouter", "E&xit=&Quitter", "F1: this help=F1: cette aide"})
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentUICulture
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("fr-FR")
        Try
            Dim f As frmMain = Start()
            Assert.Equal("Ecouter", f.btnListen.Text)
            Assert.Equal("&Quitter", f.mnuFileExit.Text)
            Assert.Equal("Stop", f.btnStop.Text)
            Raise(f, "OnKeyDown", New KeyEventArgs(Keys.F1))
            Assert.Contains("F1: cette aide", Assert.Single(mBoxes))
        Finally
            Threading.Thread.CurrentThread.CurrentUICulture = culture
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub LayoutFollowsResizing()
        Dim f As frmMain = Start()
        ' Worked example: at 700×800 the list is 680 wide, leaving 10 each side. The list ends 10
        ' above the slider, and the slider ends 10 above the status strip.
        f.ClientSize = New Drawing.Size(700, 800)
        Assert.Equal(680, f.lstStations.Width)
        Assert.Equal(f.sliVolume.Top - 10, f.lstStations.Bottom)
        Assert.Equal(800 - f.staMain.Height - 10, f.sliVolume.Bottom)
    End Sub
End Class
