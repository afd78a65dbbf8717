' Plain stand-in for the maker's MD.Registration licence library, which is a licence service and
' is not rebuilt. It always refuses: no code is ever registered, and the program runs only as the
' unregistered trial that it asks for with TrialUnlimited.

Namespace MD.Registration

    Public Class RegMain

        Public Enum VerifyRegReturn
            Quit
            Trial
        End Enum

        Private m_bTrialUnlimited As Boolean = False

        Public Property HideSerialReg As Boolean
        Public Property RegisterNowURL As String
        Public Property Icon As Icon
        Public ReadOnly Property UnlicensedNoticeContainers As New Collection

        Public Sub AddLowerProgramCode(ByVal Code As Long)
            ' Accepted, but no code is ever registered.
        End Sub

        Public Sub TrialUnlimited()
            m_bTrialUnlimited = True
        End Sub

        ''' <summary>
        ''' Lets the program go on as an unregistered trial only when it asked for an unlimited
        ''' trial; otherwise it must quit.
        ''' </summary>
        Public Function VerifyRegStartUp() As VerifyRegReturn
            If m_bTrialUnlimited Then Return VerifyRegReturn.Trial
            Return VerifyRegReturn.Quit
        End Function

        Public Sub VerifyRegDuringRun(ByVal Days As Integer, ByVal Code As Long, ByVal Controls As Collection, ByVal Message As String)
            ' Accepts nothing: the copy stays unregistered.
        End Sub

        Public Function ProgramCodeRegistered(ByVal Code As Long) As Boolean
            Return False
        End Function

    End Class

End Namespace
