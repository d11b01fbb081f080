Namespace My.Resources

    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class ReArrangerWindow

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TIFFComposer.ReArrangerWindow", GetType(ReArrangerWindow).Assembly)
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

        Friend Shared ReadOnly Property DOWNButton() As String
            Get
                Return ResourceManager.GetString("DOWNButton", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OriginalPageNo() As String
            Get
                Return ResourceManager.GetString("OriginalPageNo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RearrangeButton() As String
            Get
                Return ResourceManager.GetString("RearrangeButton", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RearrangePages() As String
            Get
                Return ResourceManager.GetString("RearrangePages", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Rearranging_done() As String
            Get
                Return ResourceManager.GetString("Rearranging_done", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RotateImage() As String
            Get
                Return ResourceManager.GetString("RotateImage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SaveAs() As String
            Get
                Return ResourceManager.GetString("SaveAs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelectFile() As String
            Get
                Return ResourceManager.GetString("SelectFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelectTargetFile() As String
            Get
                Return ResourceManager.GetString("SelectTargetFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UPButton() As String
            Get
                Return ResourceManager.GetString("UPButton", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
