Namespace Global.TIFFComposer

    Friend Module Helper

        ''' <summary>
        ''' Shows a message and returns the user's answer. Every window asks through here, so that a
        ''' test can answer in the user's place.
        ''' </summary>
        Friend Message As Func(Of String, MessageBoxButtons, DialogResult) = Function(text, buttons) MessageBox.Show(text, d.My.Application.Info.ProductName, buttons)

        ''' <summary>
        ''' Splits text at separator into list(1) to list(n) and returns n. Empty parts stay.
        ''' </summary>
        Friend Function ParseString(ByRef list() As String, text As String, separator As String) As Integer
            Dim parts() As String = Split(text, separator)
            ReDim list(0 To parts.Length)
            parts.CopyTo(list, 1)
            Return parts.Length
        End Function

    End Module

End Namespace
