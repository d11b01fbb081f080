Namespace My.Resources

    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class ProgressBar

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TIFFComposer.ProgressBar", GetType(ProgressBar).Assembly)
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

        Friend Shared ReadOnly Property ConnectingLicServer() As String
            Get
                Return ResourceManager.GetString("ConnectingLicServer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConvertPageXofY() As String
            Get
                Return ResourceManager.GetString("ConvertPageXofY", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CorruptFile() As String
            Get
                Return ResourceManager.GetString("CorruptFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExtractPageXofY() As String
            Get
                Return ResourceManager.GetString("ExtractPageXofY", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FatalLicError() As String
            Get
                Return ResourceManager.GetString("FatalLicError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FileConverted() As String
            Get
                Return ResourceManager.GetString("FileConverted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LicIsLocked() As String
            Get
                Return ResourceManager.GetString("LicIsLocked", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LicIsValidInstalled() As String
            Get
                Return ResourceManager.GetString("LicIsValidInstalled", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LicNotValid() As String
            Get
                Return ResourceManager.GetString("LicNotValid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LicServerConnectionFailed() As String
            Get
                Return ResourceManager.GetString("LicServerConnectionFailed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ManualActivationButton() As String
            Get
                Return ResourceManager.GetString("ManualActivationButton", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ManualActivationInfo() As String
            Get
                Return ResourceManager.GetString("ManualActivationInfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ManualActivationURL() As String
            Get
                Return ResourceManager.GetString("ManualActivationURL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MergePageXofY() As String
            Get
                Return ResourceManager.GetString("MergePageXofY", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenLicFileButton() As String
            Get
                Return ResourceManager.GetString("OpenLicFileButton", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PageInclusion() As String
            Get
                Return ResourceManager.GetString("PageInclusion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrepareFiles() As String
            Get
                Return ResourceManager.GetString("PrepareFiles", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrepareFileToConvert() As String
            Get
                Return ResourceManager.GetString("PrepareFileToConvert", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReactivationLimitReached() As String
            Get
                Return ResourceManager.GetString("ReactivationLimitReached", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RearrangePageXofY() As String
            Get
                Return ResourceManager.GetString("RearrangePageXofY", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReceivingLic() As String
            Get
                Return ResourceManager.GetString("ReceivingLic", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RequestLic() As String
            Get
                Return ResourceManager.GetString("RequestLic", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SplitPageXofY() As String
            Get
                Return ResourceManager.GetString("SplitPageXofY", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnlicensedWatermark() As String
            Get
                Return ResourceManager.GetString("UnlicensedWatermark", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Waiting() As String
            Get
                Return ResourceManager.GetString("Waiting", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property YourActivationID() As String
            Get
                Return ResourceManager.GetString("YourActivationID", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
