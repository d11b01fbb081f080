Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class SettingsWindow

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TIFFComposer.SettingsWindow", GetType(SettingsWindow).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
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

        Friend Shared ReadOnly Property AppTitle() As String
            Get
                Return ResourceManager.GetString("AppTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ComposedFileTxt() As String
            Get
                Return ResourceManager.GetString("ComposedFileTxt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompressionTxt() As String
            Get
                Return ResourceManager.GetString("CompressionTxt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConvertedFilesTxt() As String
            Get
                Return ResourceManager.GetString("ConvertedFilesTxt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DefaultLanguageTxt() As String
            Get
                Return ResourceManager.GetString("DefaultLanguageTxt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EnglishLanguageTxt() As String
            Get
                Return ResourceManager.GetString("EnglishLanguageTxt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExtractedFileTxt() As String
            Get
                Return ResourceManager.GetString("ExtractedFileTxt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FilenameExtensionTxt() As String
            Get
                Return ResourceManager.GetString("FilenameExtensionTxt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GermanLanguageTxt() As String
            Get
                Return ResourceManager.GetString("GermanLanguageTxt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property JPEGQuality() As String
            Get
                Return ResourceManager.GetString("JPEGQuality", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LanguageTxt() As String
            Get
                Return ResourceManager.GetString("LanguageTxt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MergedFileTxt() As String
            Get
                Return ResourceManager.GetString("MergedFileTxt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property None() As String
            Get
                Return ResourceManager.GetString("None", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PDFRendering() As String
            Get
                Return ResourceManager.GetString("PDFRendering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RearrangedFileTxt() As String
            Get
                Return ResourceManager.GetString("RearrangedFileTxt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResetTxt() As String
            Get
                Return ResourceManager.GetString("ResetTxt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RestartApp() As String
            Get
                Return ResourceManager.GetString("RestartApp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SaveChangesTxt() As String
            Get
                Return ResourceManager.GetString("SaveChangesTxt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SplitFileTxt() As String
            Get
                Return ResourceManager.GetString("SplitFileTxt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TIFFCompression() As String
            Get
                Return ResourceManager.GetString("TIFFCompression", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TIFFCompressionBitonal() As String
            Get
                Return ResourceManager.GetString("TIFFCompressionBitonal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Title() As String
            Get
                Return ResourceManager.GetString("Title", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
