Namespace My.Resources

    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class MergerWindow

        Friend Sub New()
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TIFFComposer.MergerWindow", GetType(MergerWindow).Assembly)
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

        Friend Shared ReadOnly Property ConvertBitonal() As String
            Get
                Return ResourceManager.GetString("ConvertBitonal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DialogInfo() As String
            Get
                Return ResourceManager.GetString("DialogInfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MergeButton() As String
            Get
                Return ResourceManager.GetString("MergeButton", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Merging_done() As String
            Get
                Return ResourceManager.GetString("Merging_done", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelectFiles() As String
            Get
                Return ResourceManager.GetString("SelectFiles", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelectTarget() As String
            Get
                Return ResourceManager.GetString("SelectTarget", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TargetExists() As String
            Get
                Return ResourceManager.GetString("TargetExists", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
