''' <summary>
''' Startup must leave both a MainWindow and a LicInfoWindow open while no licence is accepted, and
''' every open form is closed afterwards; ParseString returns the part count and fills the array
''' from index 1, keeping empty parts, so "1,,3-5" gives three parts and "3-5" split on "-" gives 3
''' and 5.
''' </summary>
Public Class StartupTests

    <Fact>
    Public Sub StartupOpensTheMainWindowAndTheLicenceWindowWhileUnlicensed()
        StartupModule.Startup()
        Dim opened As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
        Try
            Assert.Contains(opened, Function(f) TypeOf f Is MainWindow)
            Assert.Contains(opened, Function(f) TypeOf f Is LicInfoWindow)
        Finally
            opened.ForEach(Sub(f) f.Close())
        End Try
    End Sub

    <Fact>
    Public Sub ParseStringKeepsEmptyPartsAndSplitsRanges()
        Dim parts() As String = Nothing
        Assert.Equal(3, ParseString(parts, "1,,3-5", ","))
        Assert.Equal({"1", "", "3-5"}, parts.Skip(1))
        Dim limits() As String = Nothing
        Assert.Equal(2, ParseString(limits, parts(3), "-"))
        Assert.Equal({"3", "5"}, limits.Skip(1))
    End Sub

End Class
