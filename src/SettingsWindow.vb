Imports TIFFComposer.Helper

''' <summary>Edits every setting of My.Settings but the licence key.</summary>
Friend Class SettingsWindow
    Inherits ToolWindow

    ''' <summary>The TIFF compressions offered, as names of LibTiff's Compression, and their captions.</summary>
    Private Shared ReadOnly Colour() As String = {"NONE", "LZW", "ADOBE_DEFLATE", "JPEG", "PACKBITS"}
    ''' <summary>
    ''' Parallel to Colour: caption i stands for name i, so the saved name does not depend on the
    ''' caption's language.
    ''' </summary>
    Private Shared ReadOnly ColourCaptions() As String = {My.Resources.SettingsWindow.None, "LZW", "Deflate", "JPEG", "PackBits"}
    ''' <summary>
    ''' Each name must be a member of LibTiff's Compression enum, because WriteTiff parses the saved
    ''' name with Enum.Parse; BitonalCaptions follows the same order.
    ''' </summary>
    Private Shared ReadOnly Bitonal() As String = {"CCITTFAX4", "CCITTFAX3", "LZW", "PACKBITS"}
    Private Shared ReadOnly BitonalCaptions() As String = {"CCITT4", "CCITT3", "LZW", "PackBits"}

    ''' <summary>The appendix boxes, each by the name of its setting.</summary>
    Friend ReadOnly Appendices As New Dictionary(Of String, TextBox)
    Friend ReadOnly Extension As TextBox
    Friend ReadOnly Compression As ComboBox
    Friend ReadOnly CompressionBitonal As ComboBox
    ''' <summary>
    ''' 1 to 100, the JPEG quality scale used by WriteTiff and SaveImage.
    ''' </summary>
    Friend ReadOnly Quality As New NumericUpDown With {.Minimum = 1, .Maximum = 100}
    ''' <summary>
    ''' PDF rendering resolution in dpi, passed to Ghostscript as -r.
    ''' </summary>
    Friend ReadOnly Resolution As New NumericUpDown With {.Minimum = 72, .Maximum = 1200}
    Friend ReadOnly Language As ComboBox

    Friend Sub New()
        MyBase.New(My.Resources.SettingsWindow.Title)
        AddText(My.Resources.Globals.Settings)
        Dim captions() As String = {My.Resources.SettingsWindow.SplitFileTxt, My.Resources.SettingsWindow.MergedFileTxt, My.Resources.SettingsWindow.ExtractedFileTxt,
                                    My.Resources.SettingsWindow.ConvertedFilesTxt, My.Resources.SettingsWindow.RearrangedFileTxt, My.Resources.SettingsWindow.ComposedFileTxt}
        Dim names() As String = {"AppendixSplit", "AppendixMerged", "AppendixExtracted", "AppendixConverted", "AppendixRearranged", "AppendixComposed"}
        For i As Integer = 0 To names.Length - 1
            ' AddRow returns the box it places, so each box is filed under its setting name for
            ' Show and SaveChanges.
            Appendices(names(i)) = AddRow(captions(i), New TextBox)
        Next
        Extension = AddRow(My.Resources.SettingsWindow.FilenameExtensionTxt, New TextBox)
        AddText(My.Resources.SettingsWindow.CompressionTxt)
        Compression = AddRow(My.Resources.SettingsWindow.TIFFCompression, Choice(ColourCaptions))
        CompressionBitonal = AddRow(My.Resources.SettingsWindow.TIFFCompressionBitonal, Choice(BitonalCaptions))
        AddRow(My.Resources.SettingsWindow.JPEGQuality, Quality)
        AddRow(My.Resources.SettingsWindow.PDFRendering, Resolution)
        Language = AddRow(My.Resources.SettingsWindow.LanguageTxt, Choice({My.Resources.SettingsWindow.DefaultLanguageTxt, My.Resources.SettingsWindow.EnglishLanguageTxt, My.Resources.SettingsWindow.GermanLanguageTxt}))
        AddButton(My.Resources.SettingsWindow.SaveChangesTxt, AddressOf SaveChanges)
        AddButton(My.Resources.SettingsWindow.ResetTxt, AddressOf Reset)
        ' Opens with the saved values; Reset reuses Show with the defaults instead.
        Show(Function(name) My.Settings(name))
    End Sub

    Private Shared Function Choice(captions() As String) As ComboBox
        Dim box As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        box.Items.AddRange(captions)
        Return box
    End Function

    ''' <summary>Fills the fields with the values that value gives for each setting's name.</summary>
    Private Overloads Sub Show(value As Func(Of String, Object))
        For Each appendix In Appendices
            appendix.Value.Text = CStr(value(appendix.Key))
        Next
        Extension.Text = CStr(value("TIFFExtension"))
        ' A saved name that is not in the list makes IndexOf return -1, which Math.Max turns into
        ' 0, the first option.
        Compression.SelectedIndex = Math.Max(0, Array.IndexOf(Colour, CStr(value("TIFFCompression"))))
        CompressionBitonal.SelectedIndex = Math.Max(0, Array.IndexOf(Bitonal, CStr(value("TIFFCompressionBitonal"))))
        ' NumericUpDown throws on a value outside its range, so a stored quality must be 1 to 100
        ' and a resolution 72 to 1200.
        Quality.Value = CInt(value("JPEGQuality"))
        Resolution.Value = CInt(value("PDFResolution"))
        ' 0 is the default language, 1 English and 2 German, in the order of the captions.
        Language.SelectedIndex = CInt(value("Language"))
    End Sub

    ''' <summary>Puts the defaults back in the fields; nothing is saved yet.</summary>
    Private Sub Reset()
        ' DefaultValue holds the default as text; ChangeType turns it into the setting's own type,
        ' so a text of 90 for JPEGQuality becomes the integer 90 before CInt.
        Show(Function(name) Convert.ChangeType(My.Settings.Properties(name).DefaultValue, My.Settings.Properties(name).PropertyType))
    End Sub

    Private Sub SaveChanges()
        For Each appendix In Appendices
            My.Settings(appendix.Key) = appendix.Value.Text
        Next
        My.Settings.TIFFExtension = Extension.Text
        ' Saves the enum name at the chosen index, not the caption.
        My.Settings.TIFFCompression = Colour(Compression.SelectedIndex)
        My.Settings.TIFFCompressionBitonal = Bitonal(CompressionBitonal.SelectedIndex)
        My.Settings.JPEGQuality = CInt(Quality.Value)
        My.Settings.PDFResolution = CInt(Resolution.Value)
        ' Compared before the new value is written, since afterwards the two would always match.
        Dim languageChanged As Boolean = My.Settings.Language <> Language.SelectedIndex
        My.Settings.Language = Language.SelectedIndex
        ' The settings are persisted only here; Reset alone changes just the fields.
        My.Settings.Save()
        ' Only a changed language asks for a restart.
        If languageChanged Then Message(My.Resources.SettingsWindow.RestartApp, MessageBoxButtons.OK)
    End Sub

End Class
