Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class AboutDialog

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TIFFComposer.AboutDialog", GetType(AboutDialog).Assembly)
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

        Friend Shared ReadOnly Property BuyURL() As String
            Get
                Return ResourceManager.GetString("BuyURL", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Close window.
        '''</summary>
        Friend Shared ReadOnly Property CloseWindow() As String
            Get
                Return ResourceManager.GetString("CloseWindow", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to This copy is licenced to: {0}.
        '''</summary>
        Friend Shared ReadOnly Property CopyLicenced() As String
            Get
                Return ResourceManager.GetString("CopyLicenced", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to This copy is NOT licenced..
        '''</summary>
        Friend Shared ReadOnly Property CopyNotLicenced() As String
            Get
                Return ResourceManager.GetString("CopyNotLicenced", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CopyrightInfo() As String
            Get
                Return ResourceManager.GetString("CopyrightInfo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Licence Key:.
        '''</summary>
        Friend Shared ReadOnly Property LicenceKey() As String
            Get
                Return ResourceManager.GetString("LicenceKey", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Purchase a licence.
        '''</summary>
        Friend Shared ReadOnly Property Purchase() As String
            Get
                Return ResourceManager.GetString("Purchase", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Register / Unlock.
        '''</summary>
        Friend Shared ReadOnly Property RegisterButton() As String
            Get
                Return ResourceManager.GetString("RegisterButton", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to TIFF Composer Version.
        '''</summary>
        Friend Shared ReadOnly Property TIFFComposerVersion() As String
            Get
                Return ResourceManager.GetString("TIFFComposerVersion", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to About TIFF Composer.
        '''</summary>
        Friend Shared ReadOnly Property Title() As String
            Get
                Return ResourceManager.GetString("Title", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Key sucessfully saved. Restart TIFF Composer to unlock all features..
        '''</summary>
        Friend Shared ReadOnly Property UnregInfo() As String
            Get
                Return ResourceManager.GetString("UnregInfo", resourceCulture)
            End Get
        End Property
    End Class

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")> _
    Friend Class ComposerWindow

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TIFFComposer.ComposerWindow", GetType(ComposerWindow).Assembly)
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

        '''<summary>
        '''  Looks up a localized string similar to Some files could not  be saved.\n\nPlease check if the selected target folders are valid.
        '''</summary>
        Friend Shared ReadOnly Property AskSavingFiles() As String
            Get
                Return ResourceManager.GetString("AskSavingFiles", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Enter file name for target file {0}.
        '''</summary>
        Friend Shared ReadOnly Property NewTargetFile() As String
            Get
                Return ResourceManager.GetString("NewTargetFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Please select some files to add.
        '''</summary>
        Friend Shared ReadOnly Property OpenSourceFile() As String
            Get
                Return ResourceManager.GetString("OpenSourceFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Open target file.
        '''</summary>
        Friend Shared ReadOnly Property OpenTargetFile() As String
            Get
                Return ResourceManager.GetString("OpenTargetFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Save all targets.
        '''</summary>
        Friend Shared ReadOnly Property SaveAllTargets() As String
            Get
                Return ResourceManager.GetString("SaveAllTargets", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Saving files....
        '''</summary>
        Friend Shared ReadOnly Property SavingTitle() As String
            Get
                Return ResourceManager.GetString("SavingTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The following pages were scanned:.
        '''</summary>
        Friend Shared ReadOnly Property ScanPages() As String
            Get
                Return ResourceManager.GetString("ScanPages", resourceCulture)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class ConverterWindow

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TIFFComposer.ConverterWindow", GetType(ConverterWindow).Assembly)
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

        '''<summary>
        '''  Looks up a localized string similar to BMP file.
        '''</summary>
        Friend Shared ReadOnly Property BMPFile() As String
            Get
                Return ResourceManager.GetString("BMPFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Conversion done..
        '''</summary>
        Friend Shared ReadOnly Property Convering_done() As String
            Get
                Return ResourceManager.GetString("Convering_done", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Convert.
        '''</summary>
        Friend Shared ReadOnly Property ConvertButton() As String
            Get
                Return ResourceManager.GetString("ConvertButton", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Convert into:.
        '''</summary>
        Friend Shared ReadOnly Property ConvertInto() As String
            Get
                Return ResourceManager.GetString("ConvertInto", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to GIF file.
        '''</summary>
        Friend Shared ReadOnly Property GIFFile() As String
            Get
                Return ResourceManager.GetString("GIFFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to JPEG file.
        '''</summary>
        Friend Shared ReadOnly Property JPEGFile() As String
            Get
                Return ResourceManager.GetString("JPEGFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to PNG file.
        '''</summary>
        Friend Shared ReadOnly Property PNGFile() As String
            Get
                Return ResourceManager.GetString("PNGFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Please select some files..
        '''</summary>
        Friend Shared ReadOnly Property SelectFile() As String
            Get
                Return ResourceManager.GetString("SelectFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Please select the target folder.
        '''</summary>
        Friend Shared ReadOnly Property SelectTarget() As String
            Get
                Return ResourceManager.GetString("SelectTarget", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to TIFF file (multiple pages per file).
        '''</summary>
        Friend Shared ReadOnly Property TIFFFile() As String
            Get
                Return ResourceManager.GetString("TIFFFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Use CCITT4 compression..
        '''</summary>
        Friend Shared ReadOnly Property TIFFFile_bitonal() As String
            Get
                Return ResourceManager.GetString("TIFFFile_bitonal", resourceCulture)
            End Get
        End Property
    End Class

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class ExtractorWindow

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TIFFComposer.ExtractorWindow", GetType(ExtractorWindow).Assembly)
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

        '''<summary>
        '''  Looks up a localized string similar to Combine non-consecutive pages in one target file.
        '''</summary>
        Friend Shared ReadOnly Property CombinePagesInOneTargetFile() As String
            Get
                Return ResourceManager.GetString("CombinePagesInOneTargetFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Multi page TIFF files (TIF, TIFF), Portable Document Format (PDF) and PostScript files (PS) can contain multiple pages per file. Using TIFF Composer you can extract pages from those file types in a very high resolution. Images are always rendered to TIFF in the black and white color mode. You can save each extracted page onto each own target TIFF file or combine all pages to one target TIFF file..
        '''</summary>
        Friend Shared ReadOnly Property DialogInfo() As String
            Get
                Return ResourceManager.GetString("DialogInfo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Target files are restricted to 8192 x 8512 pixels. Huge page ranges affect memory and performance. Please, reduce file size/page range or resolution if you will encounter problems..
        '''</summary>
        Friend Shared ReadOnly Property DialogInfo2() As String
            Get
                Return ResourceManager.GetString("DialogInfo2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Enter range:.
        '''</summary>
        Friend Shared ReadOnly Property EnterRange() As String
            Get
                Return ResourceManager.GetString("EnterRange", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Extracting done..
        '''</summary>
        Friend Shared ReadOnly Property Extracting_done() As String
            Get
                Return ResourceManager.GetString("Extracting_done", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Extract.
        '''</summary>
        Friend Shared ReadOnly Property ExtractorButton() As String
            Get
                Return ResourceManager.GetString("ExtractorButton", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Range out of range.\n\nAvailable pages: {0}.
        '''</summary>
        Friend Shared ReadOnly Property OutOfRange() As String
            Get
                Return ResourceManager.GetString("OutOfRange", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Specify a range of pages to extract. You can combine several pages using &apos;,&apos; and &apos;-&apos;. i.e. 1,2,8-12.
        '''</summary>
        Friend Shared ReadOnly Property RangeDesc() As String
            Get
                Return ResourceManager.GetString("RangeDesc", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Please open a multi page TIFF file (TIF, TIFF), Portable Document Format (PDF) or PostScript file (PS).
        '''</summary>
        Friend Shared ReadOnly Property SelectFile() As String
            Get
                Return ResourceManager.GetString("SelectFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Please select the target folder.
        '''</summary>
        Friend Shared ReadOnly Property SelectTarget() As String
            Get
                Return ResourceManager.GetString("SelectTarget", resourceCulture)
            End Get
        End Property
    End Class

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")> _
    Friend Class Globals

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TIFFComposer.Globals", GetType(Globals).Assembly)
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

        '''<summary>
        '''  Looks up a localized string similar to About TIFF Composer.
        '''</summary>
        Friend Shared ReadOnly Property AboutButton() As String
            Get
                Return ResourceManager.GetString("AboutButton", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to - Composed.
        '''</summary>
        Friend Shared ReadOnly Property Appendix_Composed() As String
            Get
                Return ResourceManager.GetString("Appendix_Composed", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to - Converted.
        '''</summary>
        Friend Shared ReadOnly Property Appendix_Converted() As String
            Get
                Return ResourceManager.GetString("Appendix_Converted", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to - Extract_.
        '''</summary>
        Friend Shared ReadOnly Property Appendix_Extract() As String
            Get
                Return ResourceManager.GetString("Appendix_Extract", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to - Merged.
        '''</summary>
        Friend Shared ReadOnly Property Appendix_Merged() As String
            Get
                Return ResourceManager.GetString("Appendix_Merged", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to - Rearranged.
        '''</summary>
        Friend Shared ReadOnly Property Appendix_Rearranged() As String
            Get
                Return ResourceManager.GetString("Appendix_Rearranged", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to - Split_Page_.
        '''</summary>
        Friend Shared ReadOnly Property Appendix_Split() As String
            Get
                Return ResourceManager.GetString("Appendix_Split", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Browse....
        '''</summary>
        Friend Shared ReadOnly Property BrowseButton() As String
            Get
                Return ResourceManager.GetString("BrowseButton", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Cancel.
        '''</summary>
        Friend Shared ReadOnly Property CancelButton() As String
            Get
                Return ResourceManager.GetString("CancelButton", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Close.
        '''</summary>
        Friend Shared ReadOnly Property CloseButton() As String
            Get
                Return ResourceManager.GetString("CloseButton", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Pages will be deleted after saving to target (not for TIFF files)..
        '''</summary>
        Friend Shared ReadOnly Property DeleteScannedPages() As String
            Get
                Return ResourceManager.GetString("DeleteScannedPages", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to All supported files|*.bmp;*.gif;*.ico;*.jp2;*.jpg;*.jpe;*.jpeg;*.pcx;*.png;*.tif;*.tiff;*.psd;*.pdf|.
        '''</summary>
        Friend Shared ReadOnly Property FileDialogFilter_AllSupported() As String
            Get
                Return ResourceManager.GetString("FileDialogFilter_AllSupported", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to All supported files|*.bmp;*.gif;*.ico;*.jp2;*.jpg;*.jpe;*.jpeg;*.pcx;*.png;*.tif;*.tiff;*.psd;*.pdf;*.ps.
        '''</summary>
        Friend Shared ReadOnly Property FileDialogFilter_AllSupported_PDF() As String
            Get
                Return ResourceManager.GetString("FileDialogFilter_AllSupported_PDF", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Licence file|*.lic.
        '''</summary>
        Friend Shared ReadOnly Property FileDialogFilter_LicFile() As String
            Get
                Return ResourceManager.GetString("FileDialogFilter_LicFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to TIFF file|*.tif;*.tiff.
        '''</summary>
        Friend Shared ReadOnly Property FileDialogFilter_TIFF() As String
            Get
                Return ResourceManager.GetString("FileDialogFilter_TIFF", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Key not valid.
        '''</summary>
        Friend Shared ReadOnly Property KeyNotValid() As String
            Get
                Return ResourceManager.GetString("KeyNotValid", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Main menu.
        '''</summary>
        Friend Shared ReadOnly Property MainMenuButton() As String
            Get
                Return ResourceManager.GetString("MainMenuButton", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Next.
        '''</summary>
        Friend Shared ReadOnly Property NextButton() As String
            Get
                Return ResourceManager.GetString("NextButton", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Please open a file..
        '''</summary>
        Friend Shared ReadOnly Property OpenPDFFile() As String
            Get
                Return ResourceManager.GetString("OpenPDFFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to File contains:.
        '''</summary>
        Friend Shared ReadOnly Property Page_Count() As String
            Get
                Return ResourceManager.GetString("Page_Count", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The specified PDF file is encrypted by a user password..
        '''</summary>
        Friend Shared ReadOnly Property PDFPasswordNeeded() As String
            Get
                Return ResourceManager.GetString("PDFPasswordNeeded", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The specified PDF file is encrypted by an owner password and could be read but not printed..
        '''</summary>
        Friend Shared ReadOnly Property PDFPasswordNeededOwner() As String
            Get
                Return ResourceManager.GetString("PDFPasswordNeededOwner", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Double click to preview..
        '''</summary>
        Friend Shared ReadOnly Property PreviewTip() As String
            Get
                Return ResourceManager.GetString("PreviewTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Some files are not saved..
        '''</summary>
        Friend Shared ReadOnly Property Question_Save() As String
            Get
                Return ResourceManager.GetString("Question_Save", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Remove all.
        '''</summary>
        Friend Shared ReadOnly Property RemoveAllButton() As String
            Get
                Return ResourceManager.GetString("RemoveAllButton", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Remove selected file(s) from list.
        '''</summary>
        Friend Shared ReadOnly Property RemoveFile() As String
            Get
                Return ResourceManager.GetString("RemoveFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Save.
        '''</summary>
        Friend Shared ReadOnly Property SaveButton() As String
            Get
                Return ResourceManager.GetString("SaveButton", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Please select the TWAIN data source:.
        '''</summary>
        Friend Shared ReadOnly Property SelectScanner() As String
            Get
                Return ResourceManager.GetString("SelectScanner", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to File name properties.
        '''</summary>
        Friend Shared ReadOnly Property Settings() As String
            Get
                Return ResourceManager.GetString("Settings", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Source file.
        '''</summary>
        Friend Shared ReadOnly Property SourceFile() As String
            Get
                Return ResourceManager.GetString("SourceFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Source files list.
        '''</summary>
        Friend Shared ReadOnly Property SourceFiles() As String
            Get
                Return ResourceManager.GetString("SourceFiles", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Target file.
        '''</summary>
        Friend Shared ReadOnly Property TargetFile() As String
            Get
                Return ResourceManager.GetString("TargetFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Target files list.
        '''</summary>
        Friend Shared ReadOnly Property TargetFiles() As String
            Get
                Return ResourceManager.GetString("TargetFiles", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Target folder.
        '''</summary>
        Friend Shared ReadOnly Property TargetFolder() As String
            Get
                Return ResourceManager.GetString("TargetFolder", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Software unhandled error:.
        '''</summary>
        Friend Shared ReadOnly Property UnexprectedAppError() As String
            Get
                Return ResourceManager.GetString("UnexprectedAppError", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
