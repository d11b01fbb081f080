' Stand-in for h.ce, the store in which the published build hid its own strings (command-line
' keywords, culture names, the updater's path). That store is not part of this source and is not
' rebuilt: this stand-in decodes nothing and answers String.Empty and False for every index.
Namespace h

    Friend Class ce

        Friend Shared Function eA4Xld6gd(index As Integer) As String
            Return String.Empty
        End Function

        Friend Shared Function ed5CENyH9(index As Integer) As Boolean
            Return False
        End Function

    End Class

End Namespace
