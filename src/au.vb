Namespace c

    ''' <summary>The server's answers to an activation.</summary>
    Friend Enum LicenceAnswer
        Valid
        NotValid
        Locked
        ReactivationLimitReached
        ConnectionFailed
        FatalError
    End Enum

    ''' <summary>The program's licence logic.</summary>
    Friend Class au

        ''' <summary>The ID of this machine that an activation is bound to.</summary>
        Friend Shared Function ActivationId() As String
            Using md5 As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create()
                Return BitConverter.ToString(md5.ComputeHash(Text.Encoding.UTF8.GetBytes(Environment.MachineName)), 0, 8).Replace("-", "")
            End Using
        End Function

        ''' <summary>True only when a licence is installed and the licence server accepts it.</summary>
        Friend Shared Function jt() As Boolean
            Return My.Settings.LicenceKey <> "" AndAlso LicenceServer.Accepts(My.Settings.LicenceKey)
        End Function

    End Class

End Namespace
