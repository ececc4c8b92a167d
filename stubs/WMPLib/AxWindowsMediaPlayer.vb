' Stand-in for the Windows Media Player ActiveX control (AxWMPLib and WMPLib), which is COM and
' can't be had here. It plays no sound: it requests the address it is given over HTTP and goes
' through the states the real control reports, raising its events on the UI thread.
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Windows.Forms

Namespace WMPLib
    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsScanForward = 4
        wmppsScanReverse = 5
        wmppsBuffering = 6
        wmppsWaiting = 7
        wmppsMediaEnded = 8
        wmppsTransitioning = 9
        wmppsReady = 10
        wmppsReconnecting = 11
    End Enum

    Public Class IWMPControls
        Friend Player As AxWMPLib.AxWindowsMediaPlayer

        Public Sub play()
            If Player.URL <> "" Then Player.BeginInvoke(New MethodInvoker(AddressOf Player.Open))
        End Sub

        Public Sub [stop]()
            Player.SetState(WMPPlayState.wmppsStopped)
        End Sub
    End Class

    Public Class IWMPSettings
        Public volume As Integer = 50
    End Class

    Public Class IWMPMedia
        Public name As String
    End Class

    Public Class IWMPErrorItem
        Public errorDescription As String
    End Class

    Public Class IWMPError
        Friend Items As New List(Of IWMPErrorItem)

        Public Function Item(ByVal index As Integer) As IWMPErrorItem
            Return Items(index)
        End Function

        Public Sub clearErrorQueue()
            Items.Clear()
        End Sub
    End Class
End Namespace

Namespace AxWMPLib
    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

        Public Event StatusChange As EventHandler
        Public Event ErrorEvent As EventHandler

        Public OcxState As AxHost.State
        Public URL As String
        Public ReadOnly Ctlcontrols As New WMPLib.IWMPControls
        Public ReadOnly settings As New WMPLib.IWMPSettings
        Public ReadOnly [Error] As New WMPLib.IWMPError
        Public currentMedia As WMPLib.IWMPMedia
        Public playState As WMPLib.WMPPlayState

        Public Sub New()
            Ctlcontrols.Player = Me
        End Sub

        Friend Sub SetState(ByVal state As WMPLib.WMPPlayState)
            playState = state
            RaiseEvent StatusChange(Me, EventArgs.Empty)
        End Sub

        ' Requests the address and reports how that went, as the control does while it opens a stream.
        Friend Sub Open()
            SetState(WMPLib.WMPPlayState.wmppsTransitioning)
            Try
                WebRequest.Create(URL).GetResponse().Close()
            Catch ex As Exception
                [Error].Items.Add(New WMPLib.IWMPErrorItem With {.errorDescription = ex.Message})
                RaiseEvent ErrorEvent(Me, EventArgs.Empty)
                Exit Sub
            End Try
            SetState(WMPLib.WMPPlayState.wmppsBuffering)
            currentMedia = New WMPLib.IWMPMedia With {.name = Path.GetFileNameWithoutExtension(New Uri(URL).AbsolutePath)}
            SetState(WMPLib.WMPPlayState.wmppsPlaying)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
