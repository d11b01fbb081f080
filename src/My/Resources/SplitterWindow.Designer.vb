Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class SplitterWindow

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TIFFComposer.SplitterWindow", GetType(SplitterWindow).Assembly)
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

        Friend Shared ReadOnly Property CreateSubfolders() As String
            Get
                Return ResourceManager.GetString("CreateSubfolders", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DialogInfo() As String
            Get
                Return ResourceManager.GetString("DialogInfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Select_File_to_split() As String
            Get
                Return ResourceManager.GetString("Select_File_to_split", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ShowFiles_after_splitting() As String
            Get
                Return ResourceManager.GetString("ShowFiles_after_splitting", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Specifiy_Target_File() As String
            Get
                Return ResourceManager.GetString("Specifiy_Target_File", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SplitButton() As String
            Get
                Return ResourceManager.GetString("SplitButton", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Splitting_done() As String
            Get
                Return ResourceManager.GetString("Splitting_done", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
