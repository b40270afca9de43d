Imports Word = Microsoft.Office.Interop.Word

''' <summary>The ribbon's Load and the menu items that work on the document without a dialog.</summary>
Public Class RibbonTests
    <Fact>
    Public Sub LoadReadsTheSettingsAndLeavesTheMenuEnabled()
        Dim s As New Session()
        ' The settings file is written before Load, so Load reads it: FONT_SIZE:12 reaches
        ' piSt.sgnFontSize as the Single 12.0, and the company and user names arrive unchanged.
        Session.WriteSettings(pGetSettingFolderBENRY(), "aldafenBenry_Setting.ini", "COMPANY_NAME:ガルラ商事", "USER_NAME:山田", "FONT_SIZE:12")
        s.Load()
        ' The button label is the failure message, so a disabled item is named in the test output.
        Assert.All(WordHost.WordHost.MenuItems(s.Ribbons), Sub(i) Assert.True(i.Enabled, i.Button.Label))
        Assert.Equal("ガルラ商事", piSt.strCompanyName)
        Assert.Equal("山田", piSt.strUserName)
        Assert.Equal(12.0F, piSt.sgnFontSize)
    End Sub

    <Fact>
    Public Sub HeaderAndFooterEditSwitchToPrintLayoutAndSeekThere()
        Dim s As Session = New Session().Load()
        Dim view As Word.View = s.Doc.ActiveWindow.ActivePane.View
        ' Starting from normal view here, and from outline view at the footer step, shows the
        ' click switches any view to print layout before it seeks to the header or footer.
        view.Type = Word.WdViewType.wdNormalView
        s.Click("ヘッダー編集")
        Assert.Equal(Word.WdViewType.wdPrintView, view.Type)
        Assert.Equal(Word.WdSeekView.wdSeekCurrentPageHeader, view.SeekView)
        view.Type = Word.WdViewType.wdOutlineView
        s.Click("フッター編集")
        Assert.Equal(Word.WdViewType.wdPrintView, view.Type)
        Assert.Equal(Word.WdSeekView.wdSeekCurrentPageFooter, view.SeekView)
    End Sub

    <Fact>
    Public Sub PdfIsWrittenBesideTheDocument()
        Dim s As Session = New Session().Load()
        s.Click("PDF出力")
        ' Session's constructor wrote "本文です." as the document file, so the PDF next to it is
        ' expected to hold that same text, with no message box shown.
        Assert.Equal("本文です.", File.ReadAllText(Path.Combine(Session.DocFolder, "report.pdf")))
        Assert.Empty(s.Messages)
    End Sub

    <Fact>
    Public Sub PdfOverAnExistingOneAsksAndNoKeepsTheOldFile()
        Dim s As Session = New Session().Load()
        Dim strPdf As String = Path.Combine(Session.DocFolder, "report.pdf")
        File.WriteAllText(strPdf, "old")
        ' The queued "No" answers the overwrite question, so the old file keeps "old". The later
        ' "Yes" lets the export replace it.
        s.Answers.Enqueue("No")
        s.Click("PDF出力")
        Assert.StartsWith("既にPDFファイルが存在します.", s.Messages.Single())
        Assert.Equal("old", File.ReadAllText(strPdf))
        s.Answers.Enqueue("Yes")
        s.Click("PDF出力")
        Assert.Equal("本文です.", File.ReadAllText(strPdf))
    End Sub

    <Fact>
    Public Sub PdfAndFolderOfAnUnsavedDocumentSaySoAndDoNothing()
        ' Session(Nothing) adds an unsaved document named Document1. Both items show the same
        ' message, and neither exports nor starts Explorer.
        Dim s As Session = New Session(Nothing).Load()
        s.Click("PDF出力")
        s.Click("文書フォルダを開く")
        Assert.Equal(2, s.Messages.Count)
        Assert.All(s.Messages, Sub(m) Assert.Equal("この文書は保存されていません." & vbCrLf & " File : Document1", m))
        Assert.Empty(s.Doc.ExportedFiles)
        Assert.Empty(Session.ExplorerOpened())
    End Sub

    <Fact>
    Public Sub FolderOpensExplorerOnTheDocumentsFolder()
        Dim s As Session = New Session().Load()
        s.Click("文書フォルダを開く")
        Assert.Equal({Session.DocFolder}, Session.ExplorerOpened())
    End Sub
End Class
