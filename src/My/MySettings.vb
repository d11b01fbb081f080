Imports System.Configuration

Namespace My

    ''' <summary>The user's settings, saved between runs.</summary>
    Friend NotInheritable Class MySettings
        Inherits ApplicationSettingsBase

        ''' <summary>
        ''' One shared instance, wrapped by Synchronized so its access is synchronized; My.Settings
        ''' returns it.
        ''' </summary>
        Private Shared ReadOnly defaultInstance As MySettings = CType(Synchronized(New MySettings()), MySettings)

        Friend Shared ReadOnly Property [Default] As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>Saves every setting. Mono writes a setting that was never read as empty, so each is read first.</summary>
        Public Overrides Sub Save()
            For Each setting As SettingsProperty In Properties
                ' Assigning each value to itself goes through the indexer's get and set, so every
                ' value, defaults included, is loaded and set before the base Save writes.
                Me(setting.Name) = Me(setting.Name)
            Next
            MyBase.Save()
        End Sub

        ''' <summary>
        ''' User-scoped, as are all the settings here: each user keeps their own value, starting
        ''' from the default shown.
        ''' </summary>
        <UserScopedSetting(), DefaultSettingValue("0")>
        Public Property Language As Integer
            Get
                ' The indexer returns Object, so CType unboxes the stored value.
                Return CType(Me("Language"), Integer)
            End Get
            Set(value As Integer)
                Me("Language") = value
            End Set
        End Property

        ''' <summary>
        ''' The appendixes are plain text added to output names; their defaults begin with "- ".
        ''' </summary>
        <UserScopedSetting(), DefaultSettingValue("- Split_Page_")>
        Public Property AppendixSplit As String
            Get
                Return CType(Me("AppendixSplit"), String)
            End Get
            Set(value As String)
                Me("AppendixSplit") = value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("- Merged")>
        Public Property AppendixMerged As String
            Get
                Return CType(Me("AppendixMerged"), String)
            End Get
            Set(value As String)
                Me("AppendixMerged") = value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("- Extract_")>
        Public Property AppendixExtracted As String
            Get
                Return CType(Me("AppendixExtracted"), String)
            End Get
            Set(value As String)
                Me("AppendixExtracted") = value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("- Converted")>
        Public Property AppendixConverted As String
            Get
                Return CType(Me("AppendixConverted"), String)
            End Get
            Set(value As String)
                Me("AppendixConverted") = value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("- Rearranged")>
        Public Property AppendixRearranged As String
            Get
                Return CType(Me("AppendixRearranged"), String)
            End Get
            Set(value As String)
                Me("AppendixRearranged") = value
            End Set
        End Property

        ''' <summary>
        ''' ComposerWindow offers the source name, then this text, then "." and TIFFExtension, e.g.
        ''' "scan- Composed.tif".
        ''' </summary>
        <UserScopedSetting(), DefaultSettingValue("- Composed")>
        Public Property AppendixComposed As String
            Get
                Return CType(Me("AppendixComposed"), String)
            End Get
            Set(value As String)
                Me("AppendixComposed") = value
            End Set
        End Property

        ''' <summary>The TIFF file-name extension, without the dot.</summary>
        <UserScopedSetting(), DefaultSettingValue("tif")>
        Public Property TIFFExtension As String
            Get
                Return CType(Me("TIFFExtension"), String)
            End Get
            Set(value As String)
                Me("TIFFExtension") = value
            End Set
        End Property

        ''' <summary>The TIFF compression of colour pages, a name of LibTiff's Compression.</summary>
        <UserScopedSetting(), DefaultSettingValue("LZW")>
        Public Property TIFFCompression As String
            Get
                Return CType(Me("TIFFCompression"), String)
            End Get
            Set(value As String)
                Me("TIFFCompression") = value
            End Set
        End Property

        ''' <summary>The TIFF compression of bitonal pages, a name of LibTiff's Compression.</summary>
        <UserScopedSetting(), DefaultSettingValue("CCITTFAX4")>
        Public Property TIFFCompressionBitonal As String
            Get
                Return CType(Me("TIFFCompressionBitonal"), String)
            End Get
            Set(value As String)
                Me("TIFFCompressionBitonal") = value
            End Set
        End Property

        ''' <summary>
        ''' Default 90.
        ''' </summary>
        <UserScopedSetting(), DefaultSettingValue("90")>
        Public Property JPEGQuality As Integer
            Get
                Return CType(Me("JPEGQuality"), Integer)
            End Get
            Set(value As Integer)
                Me("JPEGQuality") = value
            End Set
        End Property

        ''' <summary>The resolution, in dpi, at which PDF and PostScript pages are rendered.</summary>
        <UserScopedSetting(), DefaultSettingValue("300")>
        Public Property PDFResolution As Integer
            Get
                Return CType(Me("PDFResolution"), Integer)
            End Get
            Set(value As Integer)
                Me("PDFResolution") = value
            End Set
        End Property

        ''' <summary>
        ''' Empty until LicInfoWindow installs an activated key or an accepted licence file; the
        ''' About box formats it into its licensed line.
        ''' </summary>
        <UserScopedSetting(), DefaultSettingValue("")>
        Public Property LicenceKey As String
            Get
                Return CType(Me("LicenceKey"), String)
            End Get
            Set(value As String)
                Me("LicenceKey") = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' HideModuleName lets code write My.Settings instead of naming this module.
    ''' </summary>
    <HideModuleName()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings As MySettings
            Get
                ' Every use of My.Settings reaches the single synchronized default instance.
                Return MySettings.Default
            End Get
        End Property

    End Module

End Namespace
