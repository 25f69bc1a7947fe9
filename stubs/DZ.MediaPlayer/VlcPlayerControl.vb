' Replacement for DZ.MediaPlayer's VlcPlayerControl: a Windows Forms control that hands the playback
' on to LibVLCSharp and raises libvlc's events on the UI thread.
Imports System.Windows.Forms
Imports LibVLCSharp.Shared

Namespace DZ.MediaPlayer.Vlc.WindowsForms

    Public Enum VlcPlayerState
        Playing = 0
        Paused = 1
        Stopped = 2
    End Enum

    Public Class VlcPlayerControl
        Inherits Control

        ' One LibVLC serves every control: libvlc unloads its plugins with its last instance, and
        ' then fails to load some of them again.
        Private Shared libVlc As LibVLC
        Private player As LibVLCSharp.Shared.MediaPlayer
        Private volumeValue As Integer = 100
        Private pauseWanted As Boolean

        Public Event StateChanged As EventHandler
        Public Event PositionChanged As EventHandler
        Public Event EndReached As EventHandler

        Public Sub Initialize()
            If libVlc Is Nothing Then
                Core.Initialize()
                libVlc = New LibVLC()
            End If
            player = New LibVLCSharp.Shared.MediaPlayer(libVlc)
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then
                player.Hwnd = Handle
            Else
                player.XWindow = CUInt(Handle.ToInt64())
            End If
            AddHandler player.Playing, Sub(s, e) Raise(Sub() OnPlaying())
            AddHandler player.Paused, Sub(s, e) Raise(Sub() RaiseEvent StateChanged(Me, EventArgs.Empty))
            AddHandler player.Stopped, Sub(s, e) Raise(Sub() RaiseEvent StateChanged(Me, EventArgs.Empty))
            AddHandler player.PositionChanged, Sub(s, e) Raise(Sub() RaiseEvent PositionChanged(Me, EventArgs.Empty))
            AddHandler player.EndReached, Sub(s, e) Raise(Sub() RaiseEvent EndReached(Me, EventArgs.Empty))
        End Sub

        ' libvlc raises its events on its own threads, and no libvlc call may be made from them.
        Private Sub Raise(ByVal action As Action)
            If IsDisposed OrElse Not IsHandleCreated Then Return
            BeginInvoke(Sub()
                            If Not IsDisposed Then action()
                        End Sub)
        End Sub

        Private Sub OnPlaying()
            ' The audio output exists only once playback runs, so the volume is set again here.
            player.Volume = volumeValue
            RaiseEvent StateChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub Play(ByVal input As Io.MediaInput)
            pauseWanted = False
            Using media As New Media(libVlc, input.Source, FromType.FromPath)
                player.Play(media)
            End Using
        End Sub

        ' libvlc changes its state later, so the toggle goes by the last call, not by that state:
        ' two calls in a row leave the player as it was.
        Public Sub PauseOrResume()
            pauseWanted = Not pauseWanted
            player.SetPause(pauseWanted)
        End Sub

        Public Sub [Stop]()
            pauseWanted = False
            player.Stop()
        End Sub

        Public ReadOnly Property State As VlcPlayerState
            Get
                Select Case player.State
                    Case VLCState.Playing, VLCState.Opening, VLCState.Buffering
                        Return VlcPlayerState.Playing
                    Case VLCState.Paused
                        Return VlcPlayerState.Paused
                    Case Else
                        Return VlcPlayerState.Stopped
                End Select
            End Get
        End Property

        Public Property Position As Double
            Get
                Return player.Position
            End Get
            Set(ByVal value As Double)
                player.Position = CSng(value)
            End Set
        End Property

        Public ReadOnly Property Time As TimeSpan
            Get
                Return TimeSpan.FromMilliseconds(Math.Max(player.Time, 0))
            End Get
        End Property

        ' libvlc answers -1 while nothing plays, so the volume that was set is kept here.
        Public Property Volume As Integer
            Get
                Return volumeValue
            End Get
            Set(ByVal value As Integer)
                volumeValue = value
                player.Volume = value
            End Set
        End Property

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso player IsNot Nothing Then
                player.Stop()
                player.Dispose()
                player = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
