' Runs a radio player window: it downloads a station list at start-up, fills the list box with
' stations built from it plus a few fixed entries, and plays the chosen one through the embedded
' Windows Media Player control. Start-up restores saved settings, checks for updates, lays out the
' controls and loads stations before the form is shown. Closing saves the selected index and the
' UK or international choice. Buttons, list keys, keypad keys and double-clicks all reach DoPlay
' and DoStop, which do nothing once the station list has failed to load. Player events write
' progress and errors to the status label.
Option Strict On

Imports System.Environment
Imports WMPLib
Imports System.Net
Imports System.IO
Imports System.Xml
Imports System.Text

Public Class frmMain

    ''' <summary>
    ''' Holds the downloaded station list; replaced on each LoadStations call.
    ''' </summary>
    Private mStationsDoc As XmlDocument
    ''' <summary>
    ''' One URL per list entry, in list order, added after the list is filled. The VB Collection is
    ''' 1-based, so list index i is at key position i + 1.
    ''' </summary>
    Private mStationURLs As Collection
    ''' <summary>
    ''' Set only when the station list cannot be fetched; DoPlay and DoStop then return at once, so
    ''' the empty list is never read.
    ''' </summary>
    Private mFailedToLoadStations As Boolean = False

	Private Const UK As String = "UK"
	Private Const INTERNATIONAL As String = "INTERNATIONAL"

    ''' <summary>
    ''' Saves the selection and the region choice for the next start. On Error Resume Next skips a
    ''' failing step, so a bad setting does not block closing.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' Is -1 when nothing is selected; frmMain_Load writes this value back into the list.
        My.Settings.SelectedStation = lstStations.SelectedIndex
        If mnuOptionsUK.Checked Then
            My.Settings.UKOrInternational = UK
        Else
            My.Settings.UKOrInternational = INTERNATIONAL
        End If
        My.Settings.Save()
    End Sub

    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        On Error Resume Next
        If e.KeyCode = Keys.O And e.Control Then
            e.Handled = True
            'manually enter station URL
            Dim strURL As String = Nothing
            ' Offers the selected station's UK URL as the default text. For example, selected
            ' index 0 reads item 1 of the 1-based collection. Whatever the user enters plays
            ' directly, bypassing DoPlay and the playlist parsing there.
            strURL = InputBox(GetText("Enter URL for a radio station"), Application.ProductName, mStationURLs.Item(lstStations.SelectedIndex + 1).ToString)
			wmp.URL = strURL
            wmp.Ctlcontrols.play()

        ElseIf e.KeyCode = Keys.F1 Then
            ShowHelp()

        ElseIf e.KeyCode = Keys.NumPad8 Then
            ' Keypad 8 raises the volume by one SmallChange and clamps it at Maximum. For example,
            ' with Maximum 100 and SmallChange 5, the value 97 becomes 100, not 102. It beeps when
            ' the volume is already at the top; sliVolume_ValueChanged passes the new value to the
            ' player.
            If sliVolume.Value = sliVolume.Maximum Then
                Beep()
            Else
                If sliVolume.Value + sliVolume.SmallChange <= sliVolume.Maximum Then
                    sliVolume.Value += sliVolume.SmallChange
                Else
                    sliVolume.Value = sliVolume.Maximum
                End If
            End If

        ElseIf e.KeyCode = Keys.NumPad2 Then
            ' Mirror of keypad 8: lowers by SmallChange, clamps at Minimum, and beeps when the
            ' volume is already at the bottom.
            If sliVolume.Value = sliVolume.Minimum Then
                Beep()
            Else
                If sliVolume.Value - sliVolume.SmallChange >= sliVolume.Minimum Then
                    sliVolume.Value -= sliVolume.SmallChange
                Else
                    sliVolume.Value = sliVolume.Minimum
                End If
            End If

        ElseIf e.KeyCode = Keys.NumPad5 Then
            DoPlay()

        ElseIf e.KeyCode = Keys.NumPad0 Then
            DoStop()
        End If
    End Sub

    Private Sub frmMain_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        On Error Resume Next
        ' Escape stops playback and returns focus to the list so arrow keys pick stations again.
        If e.KeyChar = Chr(27) Then 'escape key
            DoStop()
            lstStations.Focus()
        End If
    End Sub

    Private Sub CheckForUpdates(ByVal url As String)
        On Error Resume Next
        ' Any error from the updater is ignored, so start-up continues offline.
        Updater.CheckForUpdates(url)
    End Sub

    Private Sub UpgradeSettings()
        Try
            ' Runs once per product version: when the stored version differs, values are pulled
            ' forward from the previous version's settings, reloaded and stamped with the current
            ' version. Errors are swallowed, and settings stay as they are.
            If My.Settings.LastVersionRun <> Application.ProductVersion Then

                My.Settings.Upgrade()
                My.Settings.Reload()
                My.Settings.LastVersionRun = Application.ProductVersion
                My.Settings.Save()
            End If
        Catch
        End Try
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error Resume Next

        ' Must run before any My.Settings read below, or a new version would see defaults instead
        ' of the carried-over values.
        UpgradeSettings()
        CheckForUpdates("http://updates.example/bbcliveradio/updates.xml")

        If My.Settings.UKOrInternational = UK Then
            mnuOptionsUK.Checked = True
        Else
            mnuOptionsInternational.Checked = True
        End If

		DoForm(Me)
        DoSize()

        ' The starting volume is raised to at least 30 and applied to both the slider and the
        ' player. For example, a player volume of 10 becomes 30, while 55 stays 55.
        Dim vol As Integer = wmp.settings.volume
        If vol < 30 Then vol = 30
        sliVolume.Value = vol
        wmp.settings.volume = vol

        ' Stations load before the form is shown, so the window appears with its list already
        ' filled, or after the failure message.
        LoadStations()

        Me.Show()

        ' Restores the saved index only when the list has entries. An out-of-range saved index
        ' makes the assignment fail, and On Error Resume Next skips it.
        If lstStations.Items.Count > 0 Then
            lstStations.SelectedIndex = My.Settings.SelectedStation
            lstStations.Focus()
        End If
    End Sub

    Private Sub LoadStations()
        mStationsDoc = New XmlDocument()
        mStationURLs = New Collection
        Try
            ' A failure to fetch or parse the list sets the flag, tells the user and leaves the
            ' list empty.
            mStationsDoc.Load("http://www.bbc.co.uk/radio/imda/imda_transports.xml")
        Catch
            mFailedToLoadStations = True
            MessageBox.Show(GetText("Failed to load the radio station list. Check you are online and that your firewall or virus checker is not blocking") & " " & Application.ProductName, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        Try
            Dim node As XmlNode
            ' Each brand element gives one station, named through GetStationName, and is used only
            ' if it has at least one shout stream. Both URLs come from the first such stream.
            For Each node In mStationsDoc.DocumentElement.SelectNodes("brand")
                Dim refid As String = node.Attributes.GetNamedItem("refid").InnerText
                Dim stn As String = GetStationName(refid)
                Dim streamNodes As XmlNodeList = node.SelectNodes("transport/media[@type='shout']/stream")
                If streamNodes.Count > 0 Then
                    Dim ukUrl As String = ""
                    Dim internationalUrl As String = ""
                    If ukUrl = "" Then
                        ukUrl = streamNodes(0).Attributes.GetNamedItem("url").InnerText
                    End If

                    If internationalUrl = "" Then
                        internationalUrl = streamNodes(0).Attributes.GetNamedItem("url").InnerText
                    End If

                    ' Names containing WORLD, in any case, are skipped from the feed because a
                    ' fixed World Service entry is appended below.
                    If Not stn.ToUpperInvariant.Contains("WORLD") Then
						lstStations.Items.Add(New clsStation(stn, ukUrl, internationalUrl, True))
                    End If
                End If
            Next

            lstStations.Items.Add(New clsStation("BBC World Service", _
                                         "http://wsdownload.bbc.co.uk/worldservice/meta/live/shoutcast/mp3/eieuk.pls", _
                                         "http://wsdownload.bbc.co.uk/worldservice/meta/live/shoutcast/mp3/eieuk.pls", True))

			lstStations.Items.Add(New clsStation("Classic FM", _
											"http://media-ice.musicradio.com/ClassicFMMP3", _
											"http://media-ice.musicradio.com/ClassicFMMP3", False))

			lstStations.Items.Add(New clsStation("National Public Radio (N.P.R)", _
								"http://www.npr.org/streams/mp3/nprlive24.m3u", _
								"http://www.npr.org/streams/mp3/nprlive24.m3u", False))

			' Builds the 1-based URL collection read by the Ctrl+O prompt. It must follow every
			' Items.Add so that positions line up with list indexes.
			For Each st As clsStation In lstStations.Items
				mStationURLs.Add(st.UKUrl)
			Next

			If lstStations.Items.Count > 0 Then
                lstStations.SelectedIndex = 0
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Maps a feed reference id to a display name. Unknown ids fall through to underscores replaced
    ''' by spaces, so "some_ref" becomes "some ref". It is also used on the player's media name in
    ''' wmp_StatusChange.
    ''' </summary>
    Private Function GetStationName(ByVal refID As String) As String
        On Error Resume Next
        Select Case refID
            Case "bbc_radio_one"
                Return ("Radio 1")
            Case "bbc_radio_two"
                Return ("Radio 2")
            Case "bbc_radio_three"
                Return ("Radio 3")
            Case "bbc_radio_fourfm"
                Return ("Radio 4")
            Case "bbc_radio_five_live"
                Return ("Radio 5 Live")
            Case "bbc_1xtra"
                Return ("1 Xtra")
            Case "bbc_6music"
                Return ("6 Music")
            Case "bbc_radio_five_live_sports_extra"
                Return ("Radio 5 Live Sports Extra")
            Case "bbc_radio_fourlw"
                Return ("Radio 4 Longwave")
            Case "bbc_asian_network"
                Return ("Asian Network")
            Case "bbc_radio_four_extra"
                Return ("Radio 4 Extra")
            Case "cbeebies_radio"
                Return ("CBeebies Radio")
            Case "bbc_radio_scotland_fm"
                Return ("Radio Scotland")
            Case "bbc_radio_nan_gaidheal"
                Return ("Radio Nan Gaidheal")
            Case "bbc_radio_ulster"
                Return ("Radio Ulster")
            Case "bbc_radio_foyle"
                Return ("Radio Foyle")
            Case "bbc_radio_wales_fm"
                Return ("Radio Wales")
            Case "bbc_radio_cymru"
                Return ("Radio Cymru")
            Case "bbc_radio_bristol"
                Return ("Bristol")
            Case "bbc_radio_cambridge"
                Return ("Cambridge")
            Case "bbc_radio_devon"
                Return ("Devon")
            Case "bbc_radio_leeds"
                Return ("Leeds")
            Case "bbc_radio_manchester"
                Return ("Manchester")
            Case "bbc_radio_newcastle"
                Return ("Newcastle")
            Case "bbc_radio_norfolk"
                Return ("Norfolk")
            Case "bbc_radio_nottingham"
                Return ("Nottingham")
            Case "bbc_radio_solent"
                Return ("Solent")
            Case "bbc_radio_kent"
                Return ("Kent")
            Case "bbc_london"
                Return ("London")
            Case "bbc_three_counties_radio"
                Return ("Three Counties Radio")
            Case "bbc_radio_coventry_warwickshire"
                Return ("Coventry Warwickshire")
            Case "bbc_radio_derby"
                Return ("Derby")
            Case "bbc_radio_essex"
                Return ("Essex")
            Case "bbc_radio_gloucestershire"
                Return ("Gloucestershire")
            Case "bbc_radio_guernsey"
                Return ("Guernsey")
            Case "bbc_radio_hereford_worcester"
                Return ("Hereford Worcester")
            Case "bbc_radio_humberside"
                Return ("Humberside")
            Case "bbc_radio_jersey"
                Return ("Jersey")
            Case "bbc_radio_lancashire"
                Return ("Lancashire")
            Case "bbc_radio_wm"
                Return ("WM")
            Case "bbc_radio_berkshire"
                Return ("Berkshire")
            Case "bbc_radio_cornwall"
                Return ("Cornwall")
            Case "bbc_radio_leicester"
                Return ("Leicester")
            Case "bbc_radio_lincolnshire"
                Return ("Lincolnshire")
            Case "bbc_radio_merseyside"
                Return ("Merseyside")
            Case "bbc_radio_northampton"
                Return ("Northampton")
            Case "bbc_radio_oxford"
                Return ("Oxford")
            Case "bbc_radio_sheffield"
                Return ("Sheffield")
            Case "bbc_radio_shropshire"
                Return ("Shropshire")
            Case "bbc_radio_somerset_sound"
                Return ("Somerset Sound")
            Case "bbc_radio_stoke"
                Return ("Stoke")
            Case "bbc_radio_suffolk"
                Return ("Suffolk")
            Case "bbc_radio_surrey"
                Return ("Surrey")
            Case "bbc_radio_sussex"
                Return ("Sussex")
            Case "bbc_tees"
                Return ("Tees")
            Case "bbc_radio_wiltshire"
                Return ("Wiltshire")
            Case "bbc_radio_york"
                Return ("York")
            Case "bbc_radio_cumbria"
                Return ("Cumbria")
            Case "bbc_world_service"
                Return ("World Service")
            Case Else
                Return (refID.Replace("_", " "))
        End Select
    End Function

    Private Function IsWindows8OrLater() As Boolean
        On Error Resume Next
        ' Compares against version 6.2: 6.1 returns False, while 6.2 or any later version returns
        ' True.
        If Environment.OSVersion.Version < New Version(6, 2) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Lays out the controls top to bottom: buttons at the top, the label and list below them, and
    ''' the volume row above the status strip. The list stretches to fill the gap. For example, with
    ''' the list top at 80 and the slider top at 300, the list height becomes 210.
    ''' </summary>
    Private Sub DoSize()
        On Error Resume Next
        btnListen.Left = 10
        btnListen.Top = 30
        btnStop.Left = btnListen.Width + btnListen.Left + 10
        btnStop.Top = 30

        lblStations.Top = btnListen.Top + btnListen.Height + 10
        lblStations.Left = 10
        lstStations.Left = 10
        lstStations.Top = lblStations.Top + lblStations.Height + 5
        lstStations.Width = Me.ClientRectangle.Width - 20

        sliVolume.Top = Me.ClientRectangle.Height - sliVolume.Height - 10 - staMain.Height
        lblVolume.Top = sliVolume.Top
        lblVolume.Left = 10

        sliVolume.Left = lblVolume.Left + lblVolume.Width + 5
        sliVolume.Width = Me.ClientRectangle.Width - sliVolume.Left - 10

        lstStations.Height = sliVolume.Top - lstStations.Top - 10

        ' Places the player control, and lblSpacing with it, just past the form's right and bottom
        ' edges, outside the visible client area; the player is still used for sound.
        wmp.Left = Me.Width + 10
        wmp.Top = Me.Height + 10

        lblSpacing.Left = wmp.Left
        lblSpacing.Top = wmp.Top
    End Sub

    ''' <summary>
    ''' Resize and ResizeEnd both rerun the layout, so the controls follow the window size.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        DoSize()
    End Sub

    Private Sub frmMain_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        On Error Resume Next
        DoSize()
    End Sub

    Private Sub btnListen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListen.Click
        On Error Resume Next
        DoPlay()
    End Sub

    ''' <summary>
    ''' Plays the selected station. It takes the URL for the region ticked in the Options menu and
    ''' sets the title. For stations marked NeedsProcessing, it first downloads the URL and pulls
    ''' the real stream address out of the returned playlist text.
    ''' </summary>
    Private Sub DoPlay()
        If Not mFailedToLoadStations Then
            Dim u As String
            Dim st As clsStation

            Try
                ' With no selection, index -1 throws; the Catch leaves without playing or showing
                ' a message.
                st = CType(lstStations.Items.Item(lstStations.SelectedIndex), clsStation)
                If mnuOptionsInternational.Checked Then
                    u = st.InternationalUrl
                Else
                    u = st.UKUrl
                End If
				Text = Application.ProductName & " - " & lstStations.Text
			Catch ex As Exception
				Exit Sub
			End Try

            If st.NeedsProcessing Then
                Try
					Dim req As HttpWebRequest = CType(HttpWebRequest.Create(u), HttpWebRequest)
                    req.Credentials = CredentialCache.DefaultCredentials
                    Dim resp As HttpWebResponse = CType(req.GetResponse(), HttpWebResponse)

                    Dim streamUrl As String = ""
                    Using respStream As Stream = resp.GetResponseStream()
                        Using reader As StreamReader = New StreamReader(respStream, Encoding.UTF8)
                            While Not reader.EndOfStream And streamUrl = ""
                                Dim line As String = reader.ReadLine()

                                If line.ToUpperInvariant.Contains("HTTP:") Then
                                    streamUrl = line.Substring(line.ToUpperInvariant.IndexOf("HTTP:"))
                                    If streamUrl.Contains("""") Then
                                        streamUrl = streamUrl.Substring(0, streamUrl.IndexOf(""""))
                                    End If
                                End If
                                'Return http:// or mms:// from the .asx file
                                If line.ToUpperInvariant.Contains("MMS:") And line.ToUpperInvariant.Contains("<REF ") Then
                                    streamUrl = line.Substring(line.ToUpperInvariant.IndexOf("MMS:"))
                                    If streamUrl.Contains("""") Then
                                        streamUrl = streamUrl.Substring(0, streamUrl.IndexOf(""""))
                                    End If
                                End If
                                ' Keeps the window responsive while the response is read on the UI
                                ' thread.
                                Application.DoEvents()
                            End While
                        End Using
                    End Using

                    wmp.URL = streamUrl
                Catch ex As Exception
                    ' A failed request or read ends here without calling play, so the previous
                    ' stream state is left as it was.
                    MessageBox.Show(Me, "Failed to play radio station: either you lost your Internet connection, or the station is down, or it's a bug!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try
            Else
                wmp.URL = u
            End If

            ' Stop is enabled only after play is requested; wmp_ErrorEvent disables it again if
            ' playback fails.
            wmp.Ctlcontrols.play()
            btnStop.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Stops playback, disables Stop and clears the status text. It does nothing when the station
    ''' list failed to load.
    ''' </summary>
    Private Sub DoStop()
        On Error Resume Next
        If mFailedToLoadStations Then
            Exit Sub
        End If
        wmp.Ctlcontrols.stop()
        btnStop.Enabled = False
        lblStatus.Text = ""
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        On Error Resume Next
        DoStop()
    End Sub

    Private Sub sliVolume_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sliVolume.Scroll

    End Sub

    ''' <summary>
    ''' Every slider change, whether from the mouse, keypad 8 or 2, or start-up, is passed straight
    ''' to the player volume.
    ''' </summary>
    Private Sub sliVolume_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sliVolume.ValueChanged
        On Error Resume Next
        wmp.settings.volume = sliVolume.Value
    End Sub

    Private Sub lstStations_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstStations.DoubleClick
        On Error Resume Next
        DoPlay()
    End Sub

    Private Sub lstStations_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstStations.KeyDown
        On Error Resume Next
        ' Beeps at either end of the list to signal there is no further station in that direction.
        If e.KeyCode = Keys.Up And lstStations.SelectedIndex = 0 Then
            Beep()
        ElseIf e.KeyCode = Keys.Down And lstStations.SelectedIndex = lstStations.Items.Count - 1 Then
            Beep()
        End If
    End Sub

    Private Sub lstStations_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstStations.KeyPress
        On Error Resume Next
        ' Enter in the list plays the selected station, the same as a double-click.
        If e.KeyChar = vbCr Then
            DoPlay()
        End If
    End Sub

    Private Sub lstStations_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstStations.KeyUp
    End Sub

    Private Sub lstStations_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstStations.SelectedIndexChanged
        On Error Resume Next
        btnListen.Enabled = True
    End Sub

    Private Sub wmp_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles wmp.Enter
    End Sub

    ''' <summary>
    ''' Resets the buttons for another try and shows the first queued error description. It then
    ''' empties the queue.
    ''' </summary>
    Private Sub wmp_ErrorEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles wmp.ErrorEvent
        On Error Resume Next
        Beep()
        btnListen.Enabled = True
        btnStop.Enabled = False
        lstStations.Focus()
        lblStatus.Text = GetText("Problem playing radio station") & ": " & wmp.Error.Item(0).errorDescription
        wmp.Error.clearErrorQueue()   'otherwise it can throw vague errors at you later ;)
    End Sub

    ''' <summary>
    ''' Turns player state changes into status text. States with empty Case branches leave the
    ''' current text unchanged.
    ''' </summary>
    Private Sub wmp_StatusChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles wmp.StatusChange
        On Error Resume Next
        'if an error occures wmp.playstate will = undefined
        'if you press stop button;
        'playstate = 8 and if you play again playstate will = 3

        Select Case wmp.playState
            Case WMPPlayState.wmppsBuffering
                lblStatus.Text = GetText("Buffering audio...")
            Case WMPPlayState.wmppsPlaying
                If wmp.currentMedia Is Nothing = False Then
                    ' The media name goes through GetStationName, so a feed reference id shows as
                    ' its display name; any other name shows with underscores replaced by spaces.
                    lblStatus.Text = GetText("Playing") & " " & GetStationName(wmp.currentMedia.name)
                End If
            Case WMPPlayState.wmppsReconnecting
                lblStatus.Text = GetText("Opening audio...")
            Case WMPPlayState.wmppsTransitioning
                lblStatus.Text = GetText("Opening audio...")
            Case WMPPlayState.wmppsUndefined
                lblStatus.Text = GetText("Don't know!")
            Case WMPPlayState.wmppsWaiting
                lblStatus.Text = GetText("Opening audio...")
            Case WMPPlayState.wmppsScanForward
            Case WMPPlayState.wmppsScanReverse
            Case WMPPlayState.wmppsMediaEnded
            Case WMPPlayState.wmppsReady
        End Select
    End Sub

    Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
        MessageBox.Show(Application.ProductName & vbTab & Application.ProductVersion, Application.ProductName, _
              MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The two region items act as a pair of radio options: clicking one unticks the other. DoPlay
    ''' reads the choice at play time, and FormClosing saves it.
    ''' </summary>
    Private Sub mnuOptionsInternational_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptionsInternational.Click
        mnuOptionsUK.Checked = False
        mnuOptionsInternational.Checked = True
    End Sub

    Private Sub mnuOptionsUK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptionsUK.Click
        mnuOptionsInternational.Checked = False
        mnuOptionsUK.Checked = True
    End Sub
End Class
