' Stand-in for Visual Basic's My.Computer.Audio, compiled into Contactor. Under Mono the
' runtime's Audio.Play loads the file on another thread, so a missing file ends the process
' instead of reaching the caller's Try. This one loads the file on the caller's thread, then
' plays it in the background.
Namespace My

    Partial Friend Class MyComputer

        Private ReadOnly m_Audio As New Audio

        Public Shadows ReadOnly Property Audio() As Audio
            Get
                Return m_Audio
            End Get
        End Property

    End Class

    Friend Class Audio

        Public Sub Play(ByVal location As String)
            Dim player As New System.Media.SoundPlayer(location)
            player.Load()
            player.Play()
        End Sub

    End Class

End Namespace
