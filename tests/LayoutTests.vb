Imports Word = Microsoft.Office.Interop.Word

''' <summary>文字/余白設定: the margins and header/footer dialog.</summary>
Public Class LayoutTests
    ''' <summary>
    ''' Slot values as the dialog's combo boxes show them; the tests write them into settings files
    ''' and history lines and compare them with what the dialog reads back, so they must match the
    ''' dialog's texts character for character.
    ''' </summary>
    Friend Const NON As String = "<設定なし>(空白)"
    Friend Const COMPANY As String = "文字 : 設定.会社名"
    Friend Const USER As String = "文字 : 設定.ユーザー名"
    Friend Const LOGO As String = "図形 : 会社ロゴ"
    Friend Const FILE_NAME As String = "文字 : ファイル名"
    Friend Const PAGENO As String = "文字 : ページ番号"
    Friend Const SIGNATURE As String = "文字 : 署名"
    ''' <summary>
    ''' Page-format value that, once chosen, makes the text apply add a Word page number to the
    ''' footer; with it left unset the header and footer get no PageNumbers.
    ''' </summary>
    Friend Const CURR As String = " ? "
    Friend Const MENU As String = "文字/余白設定"
    ''' <summary>
    ''' ReadOnly rather than Const because the folder-derived prefix comes from a call made when the
    ''' class is first used.
    ''' </summary>
    Private Shared ReadOnly LayoutFile As String = pGetApp2RouteExecuteName() & "_SettingPint.ini"
    ''' <summary>
    ''' History file: each line is one entry, either six slot values joined by tabs or a plain
    ''' string.
    ''' </summary>
    Private Const HISTORY As String = "frmLayoytW_History.ini"
    Private Const LOGO_FILE As String = "aldafenBenry_FileLogo.ini"

    ''' <summary>A session whose settings name a company, a signature and font size 10.</summary>
    Friend Shared Function WithSettings() As Session
        Dim s As New Session()
        ' The company, signature, font size and name written here are what the box texts in the
        ' header/footer tests are checked against.
        Session.WriteSettings(pGetSettingFolderBENRY(), "aldafenBenry_Setting.ini", "COMPANY_NAME:ガルラ商事", "USER_NAME:山田", "FOOTER:山田 署名", "FONT_SIZE:10", "FONT_NAME:IPAGothic")
        Return s.Load()
    End Function

    ''' <summary>
    ''' Slot order is top left, centre, right, then bottom left, centre, right; callers must pass
    ''' all six values or the loop runs past the array.
    ''' </summary>
    Private Shared Sub SetSlots(ByVal d As frmLayoytW, ParamArray slots As String())
        Dim combos As ComboBox() = {d.cmbTopL, d.cmbTopC, d.cmbTopR, d.cmbLowL, d.cmbLowC, d.cmbLowR}
        For i As Integer = 0 To 5
            combos(i).Text = slots(i)
        Next
    End Sub

    ''' <summary>
    ''' Same slot order as SetSlots, so a result can be compared directly with the values passed in.
    ''' </summary>
    Private Shared Function Slots(ByVal d As frmLayoytW) As String()
        Return {d.cmbTopL.Text, d.cmbTopC.Text, d.cmbTopR.Text, d.cmbLowL.Text, d.cmbLowC.Text, d.cmbLowR.Text}
    End Function

    ''' <summary>
    ''' Headers(1).Shapes also lists shapes anchored in footers, so footer boxes are found here too;
    ''' Single fails if the name is missing or appears twice, so each lookup also checks that the
    ''' shape was not added twice.
    ''' </summary>
    Private Shared Function Shape(ByVal doc As Word.Document, ByVal name As String) As Word.Shape
        Return doc.Sections(1).Headers(1).Shapes.Cast(Of Word.Shape)().Single(Function(x) x.Name = name)
    End Function

    <Fact>
    Public Sub OpensWithTheSavedLayoutLogoAndHistory()
        Dim s As New Session()
        Dim strLogo As String = Session.MakeJpg("logo.jpg", 60, 30)
        Session.WriteSettings(pGetSettingFolder(), LayoutFile, "TOP:3", "UNDER:2.5", "LEFT:1", "RIGHT:1.5",
                              "TOP_LEFT:" & COMPANY, "TOP_CENTER:自由な文字", "TOP_RIGHT:" & FILE_NAME,
                              "LOW_LEFT:" & NON, "LOW_CENTER:" & PAGENO, "LOW_RIGHT:" & LOGO, "PAGE_FORMAT:" & CURR, "LOGO_PAR:50")
        Session.WriteSettings(pGetSettingFolderBENRY(), LOGO_FILE, "FILE_LOG:" & strLogo)
        ' The history list shows the file's lines last first: "b", "a" written here appear as "a",
        ' "b".
        Session.WriteSettings(pGetSettingFolder(), HISTORY, "b" & vbTab & "2", "a" & vbTab & "1")
        s.Load()
        s.Click(MENU, Sub(f)
                          Dim d As frmLayoytW = f
                          Assert.Equal({"3", "2.5", "1", "1.5"}, {d.txtTop.Text, d.txtLow.Text, d.txtLeft.Text, d.txtRight.Text})
                          Assert.Equal({COMPANY, "自由な文字", FILE_NAME, NON, PAGENO, LOGO}, Slots(d))
                          Assert.Equal(CURR, d.cmbPageFormat.Text)
                          ' LOGO_PAR is stored without padding ("50") but the combo shows three
                          ' digits ("050"); the save test checks the reverse.
                          Assert.Equal("050", d.cmbLogoPar.Text)
                          Assert.Equal(strLogo, d.txtFileLogo.Text)
                          Assert.Equal({"a" & vbTab & "1", "b" & vbTab & "2"}, d.lstHis.Items.Cast(Of String)())
                      End Sub)
    End Sub

    <Fact>
    Public Sub SaveAndTextSaveWriteTheLayoutAndLogoFilesAndAddToTheHistory()
        Dim s As Session = New Session().Load()
        Dim strLogo As String = Session.MakeJpg("logo.jpg", 60, 30)
        s.Click(MENU, Sub(f)
                          Dim d As frmLayoytW = f
                          d.txtTop.Text = "2.5"
                          SetSlots(d, COMPANY, "", "", "", "", PAGENO)
                          d.cmbPageFormat.Text = CURR
                          d.cmbLogoPar.Text = "050"
                          d.txtFileLogo.Text = strLogo
                          d.cmdSave.PerformClick()
                          ' Skip(3) passes over the first three lines of the layout file. Fields
                          ' the test leaves alone keep their defaults (bottom 1.5, left and right
                          ' 0.5), and each blank slot is saved with nothing after the colon.
                          Assert.Equal({"TOP:2.5", "UNDER:1.5", "LEFT:0.5", "RIGHT:0.5", "TOP_LEFT:" & COMPANY, "TOP_CENTER:", "TOP_RIGHT:",
                                        "LOW_LEFT:", "LOW_CENTER:", "LOW_RIGHT:" & PAGENO, "PAGE_FORMAT:" & CURR, "LOGO_PAR:50"},
                                       Session.ReadSettings(pGetSettingFolder(), LayoutFile).Skip(3))
                          Assert.Contains("FILE_LOG:" & strLogo, Session.ReadSettings(pGetSettingFolderBENRY(), LOGO_FILE))
                          ' One history entry holds all six slots joined by tabs, blanks included,
                          ' so two filled slots give five tabs.
                          Assert.Equal({COMPANY & vbTab & vbTab & vbTab & vbTab & vbTab & PAGENO}, d.lstHis.Items.Cast(Of String)())
                          d.cmbTopC.Text = USER
                          d.cmdSaveString.PerformClick()
                          Assert.Contains("TOP_CENTER:" & USER, Session.ReadSettings(pGetSettingFolder(), LayoutFile))
                          ' Saving the text again after changing a slot adds a second history
                          ' entry rather than replacing the first.
                          Assert.Equal(2, d.lstHis.Items.Count)
                      End Sub)
        Assert.Empty(s.Messages)
    End Sub

    <Fact>
    Public Sub ApplySetsTheDocumentsMargins()
        Dim s As Session = New Session().Load()
        s.Click(MENU, Sub(f)
                          Dim d As frmLayoytW = f
                          d.txtLow.Text = "1.5"
                          d.cmdApply.PerformClick()
                      End Sub)
        Dim ps As Word.PageSetup = s.Doc.PageSetup
        ' The expected points are 28.8 per entered figure: bottom 1.5 gives 43.2 and the 0.5 side
        ' margins give 14.4. The bottom margin 68.2 is that 43.2 plus 25, the footer box height
        ' asserted in the header/footer test.
        Assert.Equal(43.2, ps.FooterDistance, 3)
        Assert.Equal(68.2, ps.BottomMargin, 3)
        Assert.Equal(57.6, ps.HeaderDistance, 3)
        Assert.Equal(75.6, ps.TopMargin, 3)
        Assert.Equal(14.4, ps.LeftMargin, 3)
        Assert.Equal(14.4, ps.RightMargin, 3)
    End Sub

    <Fact>
    Public Sub TextApplyPutsBoxesFieldsPageNumbersAndTheLogoInTheHeaderAndFooterOnce()
        Dim s As Session = WithSettings()
        Dim strLogo As String = Session.MakeJpg("logo.jpg", 80, 40)
        Dim doc As Word.Document = s.Doc
        s.Click(MENU, Sub(f)
                          Dim d As frmLayoytW = f
                          SetSlots(d, COMPANY, LOGO, FILE_NAME, SIGNATURE, NON, PAGENO)
                          d.txtFileLogo.Text = strLogo
                          ' Clicking twice checks that a second apply replaces the boxes, fields
                          ' and picture instead of adding a second set.
                          d.cmdSetString.PerformClick()
                          d.cmdSetString.PerformClick()
                          Dim header As Word.HeaderFooter = doc.Sections(1).Headers(1)
                          ' Fields appear as their codes; the right alignment comes from the file
                          ' name sitting in the top-right slot.
                          Assert.Equal("FileName：{FILENAME}", header.Range.Text)
                          Assert.Equal(Word.WdParagraphAlignment.wdAlignParagraphRight, header.Range.ParagraphFormat.Alignment)
                          Assert.Equal(Word.WdUnderline.wdUnderlineSingle, header.Range.Underline)
                          For Each footer As Word.HeaderFooter In doc.Sections(1).Footers
                              ' The page-number slot fills every footer of the section, not just
                              ' the first.
                              Assert.Equal("{PAGE} / {NUMPAGES}", footer.Range.Text)
                          Next
                          ' Exactly three shapes after two clicks: a box for the company slot, the
                          ' logo picture and a box for the signature slot; the empty bottom-centre
                          ' slot adds nothing.
                          Assert.Equal({"shape.HeaderLeft.benry", "会社ロゴ", "shape.FooterLeft.benry"}, header.Shapes.Cast(Of Word.Shape)().Select(Function(x) x.Name))
                          Dim box As Word.Shape = Shape(doc, "shape.HeaderLeft.benry")
                          Assert.Equal("ガルラ商事", box.TextFrame.TextRange.Text)
                          ' The box's left 14.4 matches the default 0.5 left margin at 28.8 points
                          ' per unit.
                          Assert.Equal({14.4F, 36.0F, 200.0F, 25.0F}, {box.Left, box.Top, box.Width, box.Height})
                          Assert.True(box.Anchor.IsHeader)
                          Assert.Equal(Word.WdParagraphAlignment.wdAlignParagraphLeft, box.TextFrame.TextRange.ParagraphFormat.Alignment)
                          Assert.Equal("山田 署名", Shape(doc, "shape.FooterLeft.benry").TextFrame.TextRange.Text)
                          Assert.False(Shape(doc, "shape.FooterLeft.benry").Anchor.IsHeader)
                          Dim pic As Word.Shape = Shape(doc, "会社ロゴ")
                          Assert.Equal(strLogo, pic.PictureFile)
                          ' 40 x 20 is half the 80 x 40 image made above, although these settings
                          ' name no logo scale.
                          Assert.Equal({40.0F, 20.0F}, {pic.Width, pic.Height})
                          Assert.True(pic.Anchor.IsHeader)
                          Assert.Empty(header.PageNumbers)
                          d.cmbPageFormat.Text = CURR
                          d.cmdSetString.PerformClick()
                          d.cmdSetString.PerformClick()
                          ' Only after the page format is set does a page number appear, and a
                          ' second click still leaves exactly one; it is right-aligned because the
                          ' page-number slot is bottom right.
                          Dim pn As Word.PageNumber = doc.Sections(1).Footers(1).PageNumbers.Single()
                          Assert.Equal(Word.WdParagraphAlignment.wdAlignParagraphRight, CType(pn.Alignment, Word.WdParagraphAlignment))
                      End Sub)
        Assert.Empty(s.Messages)
        ' After the header and footer are edited the pane is back on the main document.
        Assert.Equal(Word.WdSeekView.wdSeekMainDocument, doc.ActiveWindow.ActivePane.View.SeekView)
    End Sub

    <Fact>
    Public Sub ApplyAllSetsTheMarginsFirstAndTheHeaderAndFooterFromThem()
        Dim s As Session = WithSettings()
        Dim strLogo As String = Session.MakeJpg("logo.jpg", 80, 40)
        s.Click(MENU, Sub(f)
                          Dim d As frmLayoytW = f
                          SetSlots(d, NON, PAGENO, NON, LOGO, COMPANY, PAGENO)
                          d.txtFileLogo.Text = strLogo
                          d.cmdApplyAll.PerformClick()
                      End Sub)
        Assert.Equal(43.2, s.Doc.PageSetup.FooterDistance, 3)
        ' The company text in the bottom-centre slot becomes a footer box named for that position.
        Dim box As Word.Shape = Shape(s.Doc, "shape.FooterCenter.benry")
        ' 197.65 is (595.3 − 200) / 2, a 200-wide box centred on a page 595.3 points wide.
        Assert.Equal(197.65, box.Left, 3)
        ' The box's top is 25, its own height, above the logo's top of 803.7.
        Assert.Equal(778.7, box.Top, 3)
        ' The page-number slot in the top centre also fills the header with the page fields.
        Assert.Equal("{PAGE} / {NUMPAGES}", s.Doc.Sections(1).Headers(1).Range.Text)
        Assert.Equal("{PAGE} / {NUMPAGES}", s.Doc.Sections(1).Footers(1).Range.Text)
        Assert.Equal(803.7, Shape(s.Doc, "会社ロゴ").Top, 3)
    End Sub

    <Fact>
    Public Sub WithNoDocumentOpenTheApplyButtonsDoNothingAndStayUsable()
        Dim s As Session = WithSettings()
        ' With the document closed there is no active document; the clicks below must neither show
        ' a message nor stop the dialog from working.
        s.Doc.Close()
        s.Click(MENU, Sub(f)
                          Dim d As frmLayoytW = f
                          SetSlots(d, NON, NON, NON, NON, COMPANY, NON)
                          d.cmdApply.PerformClick()
                          d.cmdSetString.PerformClick()
                          Dim doc As Word.Document = s.Word.Documents.Add()
                          ' The open dialog acts on whatever document is active when clicked, here
                          ' one added after it opened.
                          d.cmdApplyAll.PerformClick()
                          Assert.Equal(43.2, doc.PageSetup.FooterDistance, 3)
                          Assert.Equal("ガルラ商事", Shape(doc, "shape.FooterCenter.benry").TextFrame.TextRange.Text)
                      End Sub)
        Assert.Empty(s.Messages)
    End Sub

    <Fact>
    Public Sub HistoryFillsTheSlotsAndKeepsWhatIsLeftAcrossAClose()
        Dim s As New Session()
        Dim strA As String = String.Join(vbTab, {COMPANY, USER, FILE_NAME, NON, PAGENO, SIGNATURE})
        Session.WriteSettings(pGetSettingFolder(), HISTORY, strA, "b", "c")
        s.Load()
        s.Click(MENU, Sub(f)
                          Dim d As frmLayoytW = f
                          ' Selecting an entry copies its tab-separated parts into the six slots
                          ' in slot order.
                          d.cmdHisOpen.PerformClick()
                          Assert.True(d.panHis.Visible)
                          d.lstHis.SelectedIndex = d.lstHis.Items.IndexOf(strA)
                          Assert.Equal(strA.Split(vbTab), Slots(d))
                          ' Each queued answer replies to the next confirmation; the prompt text
                          ' is recorded in Messages either way.
                          s.Answers.Enqueue("Yes")
                          d.lstHis.SelectedIndex = d.lstHis.Items.IndexOf("c")
                          d.cmdHisDeleteOne.PerformClick()
                      End Sub)
        s.Click(MENU, Sub(f)
                          Dim d As frmLayoytW = f
                          ' "c" is gone, and the remaining lines reload last first, so "b" comes
                          ' before the entry that was written first.
                          Assert.Equal({"b", strA}, d.lstHis.Items.Cast(Of String)())
                          d.cmdHisOpen.PerformClick()
                          s.Answers.Enqueue("No")
                          d.cmdHisDeleteAll.PerformClick()
                          ' Answering "No" still records the prompt but leaves both entries.
                          Assert.Equal(2, d.lstHis.Items.Count)
                          s.Answers.Enqueue("Yes")
                          d.cmdHisDeleteAll.PerformClick()
                      End Sub)
        s.Click(MENU, Sub(f) Assert.Empty(CType(f, frmLayoytW).lstHis.Items))
        ' Three prompts in all: one for the single delete and one for each delete-all attempt.
        Assert.Equal({"履歴を削除します.", "履歴を全て削除します.", "履歴を全て削除します."}, s.Messages)
    End Sub

    <Fact>
    Public Sub DoubleClickingASlotsLabelOrTheBandsClearsThem()
        Dim s As Session = New Session().Load()
        s.Click(MENU, Sub(f)
                          Dim d As frmLayoytW = f
                          SetSlots(d, COMPANY, COMPANY, COMPANY, COMPANY, COMPANY, COMPANY)
                          ' A slot's own label clears only that slot to NON.
                          Session.Raise(d.lblTopC, "DoubleClick", EventArgs.Empty)
                          Session.Raise(d.lblLowR, "DoubleClick", EventArgs.Empty)
                          Assert.Equal({COMPANY, NON, COMPANY, COMPANY, COMPANY, NON}, Slots(d))
                          ' The band labels clear all three slots of their row, leaving the other
                          ' row as it was.
                          Session.Raise(d.lblTop, "DoubleClick", EventArgs.Empty)
                          Assert.Equal({NON, NON, NON, COMPANY, COMPANY, NON}, Slots(d))
                          Session.Raise(d.lbLow, "DoubleClick", EventArgs.Empty)
                          Assert.All(Slots(d), Sub(x) Assert.Equal(NON, x))
                      End Sub)
    End Sub

    <Fact>
    Public Sub TheLogoBoxTakesOneDroppedJpgAndItsLabelOpensItsFolder()
        Dim s As Session = New Session().Load()
        ' The upper-case ".JPG" extension is still accepted, so the extension check ignores case.
        Dim strLogo As String = Session.MakeJpg("logo.JPG", 10, 10)
        Dim strPng As String = Path.Combine(Session.DocFolder, "logo.png")
        File.WriteAllText(strPng, "")
        s.Click(MENU, Sub(f)
                          Dim d As frmLayoytW = f
                          Session.Drop(d.txtFileLogo, strLogo)
                          Assert.Equal(strLogo, d.txtFileLogo.Text)
                          ' Two files, a folder and a non-jpg each show their own message and
                          ' leave the box unchanged.
                          Session.Drop(d.txtFileLogo, strLogo, strPng)
                          Session.Drop(d.txtFileLogo, Session.DocFolder)
                          Session.Drop(d.txtFileLogo, strPng)
                          ' Dropped plain text is ignored without a message, as only three
                          ' messages are expected.
                          Session.Drop(d.txtFileLogo, New DataObject(DataFormats.Text, "logo.jpg"))
                          Assert.Equal(strLogo, d.txtFileLogo.Text)
                          Session.Raise(d.lblFileLogo, "DoubleClick", EventArgs.Empty)
                      End Sub)
        Assert.Equal({"複数は設定できません.", "フォルダは追加できませんでした.", "拡張子 jpg 以外は追加できません."}, s.Messages)
        ' Double-clicking the label opens the folder of the logo file in the box.
        Assert.Equal({Session.DocFolder}, Session.ExplorerOpened())
    End Sub
End Class
