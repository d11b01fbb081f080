Namespace My.Resources

    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Scanner

        Friend Sub New()
            MyBase.New()
        End Sub

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TIFFComposer.Scanner", GetType(Scanner).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
        '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property DINA4_bw() As String
            Get
                Return ResourceManager.GetString("DINA4_bw", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DINA4_color() As String
            Get
                Return ResourceManager.GetString("DINA4_color", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DINA4_gray() As String
            Get
                Return ResourceManager.GetString("DINA4_gray", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ScanAnotherPage() As String
            Get
                Return ResourceManager.GetString("ScanAnotherPage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Scannerdialog() As String
            Get
                Return ResourceManager.GetString("Scannerdialog", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ScannerError1() As String
            Get
                Return ResourceManager.GetString("ScannerError1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ScannerError2() As String
            Get
                Return ResourceManager.GetString("ScannerError2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Scanning() As String
            Get
                Return ResourceManager.GetString("Scanning", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartScannerButton() As String
            Get
                Return ResourceManager.GetString("StartScannerButton", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property USLetter_bw() As String
            Get
                Return ResourceManager.GetString("USLetter_bw", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property USLetter_color() As String
            Get
                Return ResourceManager.GetString("USLetter_color", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property USLetter_gray() As String
            Get
                Return ResourceManager.GetString("USLetter_gray", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
