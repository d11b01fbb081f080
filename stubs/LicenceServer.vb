' Stand-in for the licence server, which can't be had here. It refuses every activation and
' every licence it is asked about, so no key and no licence file ever unlocks the program.
Namespace c

    Friend Class LicenceServer

        ''' <summary>Activates a licence key for this machine's activation ID.</summary>
        Friend Shared Function Activate(key As String, activationId As String) As LicenceAnswer
            Return LicenceAnswer.NotValid
        End Function

        ''' <summary>Checks an installed licence (a key or the text of a licence file).</summary>
        Friend Shared Function Accepts(licence As String) As Boolean
            Return False
        End Function

    End Class

End Namespace
