''' <summary>The start page: a button for each tool beside its info text.</summary>
Friend Class MainWindow
    Inherits Form

    Friend Sub New()
        Text = My.Application.Info.ProductName
        ClientSize = New Size(640, 460)
        StartPosition = FormStartPosition.CenterScreen
        ' Two columns filled cell by cell, so each tool's button and info label land side by side
        ' on one row.
        Dim grid As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoScroll = True, .Padding = New Padding(8)}
        Dim start As New Label With {.Text = My.Resources.MainWindow.StartInfo, .AutoSize = True}
        grid.Controls.Add(start)
        ' The start text spans both columns above the tools.
        grid.SetColumnSpan(start, 2)
        ' Each tool is a caption, an info text and a factory. A new window is made on every click,
        ' so several copies of a tool can be open.
        Dim tools As New List(Of Tuple(Of String, String, Func(Of Form))) From {
            Tuple.Create(Of String, String, Func(Of Form))(My.Resources.SplitterWindow.SplitButton, My.Resources.MainWindow.SplitterInfo, Function() New SplitterWindow),
            Tuple.Create(Of String, String, Func(Of Form))(My.Resources.MergerWindow.MergeButton, My.Resources.MainWindow.MergerInfo, Function() New MergerWindow),
            Tuple.Create(Of String, String, Func(Of Form))(My.Resources.ExtractorWindow.ExtractorButton, My.Resources.MainWindow.ExtractorInfo, Function() New ExtractorWindow),
            Tuple.Create(Of String, String, Func(Of Form))(My.Resources.ReArrangerWindow.RearrangeButton, My.Resources.MainWindow.ReArrangerInfo, Function() New ReArrangerWindow),
            Tuple.Create(Of String, String, Func(Of Form))(My.Resources.ConverterWindow.ConvertButton, My.Resources.MainWindow.ConverterInfo, Function() New ConverterWindow),
            Tuple.Create(Of String, String, Func(Of Form))(My.Application.Info.ProductName, My.Resources.MainWindow.ComposerInfo, Function() New ComposerWindow({})),
            Tuple.Create(Of String, String, Func(Of Form))(My.Resources.MainWindow.SettingsButton, My.Resources.MainWindow.SettingsInfo, Function() New SettingsWindow),
            Tuple.Create(Of String, String, Func(Of Form))(My.Resources.Globals.AboutButton, "", Function() New AboutDialog)}
        For Each tool In tools
            Dim button As New Button With {.Text = tool.Item1, .Width = 180, .Height = 36}
            ' Copied into a local so each button opens its own tool.
            Dim open As Func(Of Form) = tool.Item3
            ' Show is modeless, so the start page stays usable.
            AddHandler button.Click, Sub() open().Show()
            grid.Controls.Add(button)
            grid.Controls.Add(New Label With {.Text = tool.Item2, .AutoSize = True, .MaximumSize = New Size(420, 0), .Anchor = AnchorStyles.Left})
        Next
        Controls.Add(grid)
    End Sub

End Class
