' Working replacement for the maker's MD.Common library, which no registry serves, written for
' this program: PlaySound plays a WAV file over and over until it is stopped.

Imports System.Media

Namespace MD.Common

    ''' <summary>
    ''' Plays SoundLocation in a loop through SoundPlayer. With no sound set, or a sound that
    ''' cannot be played, PlayLooping plays nothing and IsLooping stays False.
    ''' </summary>
    Public Class PlaySound

        Private m_sSoundLocation As String = ""
        Private m_oPlayer As SoundPlayer
        Private m_bLooping As Boolean = False

        ''' <summary>
        ''' The WAV file to play. Nothing or "" means no sound. A new value is used from the next
        ''' PlayLooping on.
        ''' </summary>
        Public Property SoundLocation() As String
            Get
                Return m_sSoundLocation
            End Get
            Set(ByVal value As String)
                m_sSoundLocation = value
            End Set
        End Property

        Public ReadOnly Property IsLooping() As Boolean
            Get
                Return m_bLooping
            End Get
        End Property

        Public Sub PlayLooping()
            StopPlaying()
            If String.IsNullOrEmpty(m_sSoundLocation) Then Exit Sub

            ' A missing or broken file must not stop the program; the buzzer just stays silent.
            Try
                m_oPlayer = New SoundPlayer(m_sSoundLocation)
                m_oPlayer.Load()
                m_oPlayer.PlayLooping()
                m_bLooping = True
            Catch ex As Exception
                If m_oPlayer IsNot Nothing Then m_oPlayer.Dispose()
                m_oPlayer = Nothing
            End Try
        End Sub

        Public Sub StopPlaying()
            If m_oPlayer IsNot Nothing Then
                m_oPlayer.Stop()
                m_oPlayer.Dispose()
                m_oPlayer = Nothing
            End If
            m_bLooping = False
        End Sub

    End Class

End Namespace
