Namespace My.Resources
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class MainWindow

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TIFFComposer.MainWindow", GetType(MainWindow).Assembly)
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

        Friend Shared ReadOnly Property ComposerInfo() As String
            Get
                Return ResourceManager.GetString("ComposerInfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConverterInfo() As String
            Get
                Return ResourceManager.GetString("ConverterInfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExtractorInfo() As String
            Get
                Return ResourceManager.GetString("ExtractorInfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MergerInfo() As String
            Get
                Return ResourceManager.GetString("MergerInfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReArrangerInfo() As String
            Get
                Return ResourceManager.GetString("ReArrangerInfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SettingsButton() As String
            Get
                Return ResourceManager.GetString("SettingsButton", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SettingsInfo() As String
            Get
                Return ResourceManager.GetString("SettingsInfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SplitterInfo() As String
            Get
                Return ResourceManager.GetString("SplitterInfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartInfo() As String
            Get
                Return ResourceManager.GetString("StartInfo", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
