Imports Word = Microsoft.Office.Interop.Word

''' <summary>The rules the jobs rest on: the settings files and the layout dialog's checks.</summary>
Public Class RuleTests
    ''' <summary>
    ''' The layout settings file is named from pGetApp2RouteExecuteName and lives under
    ''' pGetSettingFolder, not under the folder used for the main settings.
    ''' </summary>
    Private Shared ReadOnly LayoutFile As String = pGetApp2RouteExecuteName() & "_SettingPint.ini"

    <Fact>
    Public Sub SettingsAreClampedOnReadingAndSplitAtTheFirstColon()
        Dim s As Session = New Session().Load()
        Dim ist As pinfSetting = Nothing
        ' The "#" line must be skipped even though it holds a colon. Below-range values come back
        ' raised: COL_WIDTH 2.5 as 3.5, ROW_HEIGHT 1 as 2 and FONT_SIZE 5 as 8. FONT_NAME splits
        ' only at its first colon, giving "A:B". The lower-case font_bold key is not taken as
        ' FONT_BOLD, so strFontBold stays "".
        Session.WriteSettings(pGetSettingFolderBENRY(), "aldafenBenry_Setting.ini", "# File Make Date:2020/01/01", "COL_WIDTH:2.5", "ROW_HEIGHT:1", "FONT_SIZE:5", "FONT_NAME:A:B", "font_bold:x")
        Assert.Equal(eRetCode.ok, pGetSaveSetting(eGetSave.eGet, ist))
        Assert.Equal({3.5F, 2.0F, 8.0F}, {ist.sgnColW, ist.sgnRowH, ist.sgnFontSize})
        Assert.Equal("A:B", ist.strFontName)
        Assert.Equal("", ist.strFontBold)
        ' Above-range values are lowered to the top of each range: 150 becomes 99, 12 becomes 9
        ' and 150 becomes 99.
        Session.WriteSettings(pGetSettingFolderBENRY(), "aldafenBenry_Setting.ini", "COL_WIDTH:150", "ROW_HEIGHT:12", "FONT_SIZE:150")
        pGetSaveSetting(eGetSave.eGet, ist)
        Assert.Equal({99.0F, 9.0F, 99.0F}, {ist.sgnColW, ist.sgnRowH, ist.sgnFontSize})
        ' The logo path is kept in its own file under the key FILE_LOG. The read returns
        ' everything after the first colon, so the drive colon survives.
        Session.WriteSettings(pGetSettingFolderBENRY(), "aldafenBenry_FileLogo.ini", "FILE_LOG:C:\logo\a.jpg")
        Dim strLogo As String = Nothing
        Assert.Equal(eRetCode.ok, pGetSaveSettingFileLogo(eGetSave.eGet, strLogo))
        Assert.Equal("C:\logo\a.jpg", strLogo)
    End Sub

    <Fact>
    Public Sub MissingFilesGiveTheDefaultsAndFailed()
        Dim s As Session = New Session().Load()
        Dim ist As pinfSetting = Nothing
        ' The Session constructor deleted the settings folder, so each read returns failed but
        ' still fills in defaults: the OS user name, ＭＳ Ｐゴシック, and 3.5, 3 and 10 for column width,
        ' row height and font size.
        Assert.Equal(eRetCode.failed, pGetSaveSetting(eGetSave.eGet, ist))
        Assert.Equal({"", pGetUserName(), "", "ＭＳ Ｐゴシック"}, {ist.strCompanyName, ist.strUserName, ist.strFooter, ist.strFontName})
        Assert.Equal({3.5F, 3.0F, 10.0F}, {ist.sgnColW, ist.sgnRowH, ist.sgnFontSize})
        Dim ips As pinfSettingLayout = Nothing
        Assert.Equal(eRetCode.failed, pGetSaveSettingLayout(eGetSave.eGet, ips))
        Assert.Equal({2.0F, 1.5F, 0.5F, 0.5F}, {ips.sgnTop, ips.sgnUnder, ips.sgnLeft, ips.sgnRight})
        ' strLogo starts as "x" so the test can show that a failed read resets it to "" rather
        ' than leaving it as it was.
        Dim strLogo As String = "x"
        Assert.Equal(eRetCode.failed, pGetSaveSettingFileLogo(eGetSave.eGet, strLogo))
        Assert.Equal("", strLogo)
    End Sub

    <Fact>
    Public Sub MarginsAndLogoScaleOutOfRangeAreReplacedOnReading()
        Dim s As Session = New Session().Load()
        Dim ips As pinfSettingLayout = Nothing
        ' Zero or negative margins are replaced: TOP 0 and UNDER -1 become 1, while LEFT 0 and
        ' RIGHT -2 become 0.5. LOGO_PAR 0 becomes 100. An empty PAGE_FORMAT leaves the caller's
        ' "keep" as it was.
        Session.WriteSettings(pGetSettingFolder(), LayoutFile, "TOP:0", "UNDER:-1", "LEFT:0", "RIGHT:-2", "LOGO_PAR:0", "PAGE_FORMAT:")
        ips.strPageFormat = "keep"
        Assert.Equal(eRetCode.ok, pGetSaveSettingLayout(eGetSave.eGet, ips))
        Assert.Equal({1.0F, 1.0F, 0.5F, 0.5F}, {ips.sgnTop, ips.sgnUnder, ips.sgnLeft, ips.sgnRight})
        Assert.Equal(100, ips.intLogoPar)
        Assert.Equal("keep", ips.strPageFormat)
        ' A LOGO_PAR of -5 is read back as -5; only the zero case at the read above was replaced.
        Session.WriteSettings(pGetSettingFolder(), LayoutFile, "LOGO_PAR:-5")
        pGetSaveSettingLayout(eGetSave.eGet, ips)
        Assert.Equal(-5, ips.intLogoPar)
    End Sub

    <Fact>
    Public Sub SettingsRoundTripInShiftJis()
        Dim s As Session = New Session().Load()
        Dim ist As pinfSetting = Nothing
        ' Defaults are loaded first and then saved inside s.Run, so any message box the save
        ' raised would be caught. The empty bold setting is written as a bare "FONT_BOLD:" last
        ' line.
        pGetSaveSetting(eGetSave.eGet, ist)
        Dim ret As eRetCode
        s.Run(Sub() ret = pGetSaveSetting(eGetSave.eSave, ist))
        Assert.Equal(eRetCode.ok, ret)
        Assert.Empty(s.Messages)
        Assert.Equal("FONT_BOLD:", Session.ReadSettings(pGetSettingFolderBENRY(), "aldafenBenry_Setting.ini").Last())
        ' The company name is stored without its outer spaces. The saved bytes contain that line
        ' when decoded as Shift-JIS but not as UTF-8, which shows the file's encoding. Reading it
        ' back returns all three values.
        ist.strCompanyName = " ガルラ商事①㈱ "
        ist.strFooter = "署名"
        ist.strFontBold = "太字"
        Assert.Equal(eRetCode.ok, pGetSaveSetting(eGetSave.eSave, ist))
        Dim bytes As Byte() = File.ReadAllBytes(pAdd_PathFile(pGetSettingFolderBENRY(), "aldafenBenry_Setting.ini"))
        Assert.Contains("COMPANY_NAME:ガルラ商事①㈱", Text.Encoding.GetEncoding("Shift-JIS").GetString(bytes))
        Assert.DoesNotContain("COMPANY_NAME:ガルラ商事①㈱", Text.Encoding.UTF8.GetString(bytes))
        Dim istBack As pinfSetting = Nothing
        Assert.Equal(eRetCode.ok, pGetSaveSetting(eGetSave.eGet, istBack))
        Assert.Equal({"ガルラ商事①㈱", "署名", "太字"}, {istBack.strCompanyName, istBack.strFooter, istBack.strFontBold})
    End Sub

    ''' <summary>Sets the dialog to a valid layout, applies one change, clicks 余白保存 and returns.</summary>
    Private Shared Sub TrySave(ByVal d As frmLayoytW, ByVal change As String())
        ' controls and values are parallel arrays. Every field is reset to a valid layout on each
        ' call, so one case cannot leak into the next. change holds name/value pairs, read two at
        ' a time, and a name missing from controls makes First throw.
        Dim controls As Control() = {d.txtTop, d.txtLow, d.txtRight, d.txtLeft, d.cmbTopL, d.cmbTopC, d.cmbTopR, d.cmbLowL, d.cmbLowC, d.cmbLowR, d.txtFileLogo}
        Dim values As String() = {"2", "1.5", "0.5", "0.5", "", "", "", "", "", "", ""}
        For i As Integer = 0 To controls.Length - 1
            controls(i).Text = values(i)
        Next
        For i As Integer = 0 To change.Length - 1 Step 2
            controls.First(Function(c) c.Name = change(i)).Text = change(i + 1)
        Next
        d.cmdSave.PerformClick()
    End Sub

    <Fact>
    Public Sub LayoutChecksRefuseEachBadMarginAndSlotLayout()
        Dim s As Session = New Session().Load()
        ' none.jpg is never created, so the last case fails the logo-file existence check.
        Dim strMissing As String = Path.Combine(Session.DocFolder, "none.jpg")
        Dim PAGENO As String = LayoutTests.PAGENO, FILE_NAME As String = LayoutTests.FILE_NAME, LOGO As String = LayoutTests.LOGO
        ' Each case breaks exactly one rule, and the messages asserted below follow the same
        ' order. An empty value, -1 and "abc" are all reported like 0. Both 5.1 and larger values
        ' get the "5以下" message.
        Dim cases As String()() = {
            ({"txtTop", "0"}), ({"txtLow", ""}), ({"txtRight", "-1"}), ({"txtLeft", "abc"}),
            ({"txtTop", "5.1"}), ({"txtLow", "6"}), ({"txtRight", "9"}), ({"txtLeft", "50"}),
            ({"cmbTopL", PAGENO, "cmbTopR", PAGENO}),
            ({"cmbTopC", FILE_NAME, "cmbTopR", FILE_NAME}),
            ({"cmbTopL", PAGENO, "cmbTopC", FILE_NAME}),
            ({"cmbLowL", PAGENO, "cmbLowC", PAGENO}),
            ({"cmbLowL", FILE_NAME, "cmbLowR", FILE_NAME}),
            ({"cmbLowC", FILE_NAME, "cmbLowR", PAGENO}),
            ({"cmbTopL", LOGO, "cmbLowR", LOGO}),
            ({"cmbTopL", LOGO, "txtFileLogo", strMissing})}
        s.Click(LayoutTests.MENU, Sub(f)
                                      Dim d As frmLayoytW = f
                                      For Each c As String() In cases
                                          TrySave(d, c)
                                      Next
                                      ' This valid layout uses each marker once and a top margin
                                      ' of exactly 5, so 5 is accepted. A single history entry
                                      ' shows the refused saves added none.
                                      TrySave(d, {"cmbTopL", PAGENO, "cmbLowL", FILE_NAME, "cmbLowR", LOGO, "txtTop", "5"})
                                      Assert.Single(d.lstHis.Items)
                                  End Sub)
        Assert.Equal({"上余白が、0 になっています.", "下余白が、0 になっています.", "右余白が、0 になっています.", "左余白が、0 になっています.",
                      "上余白が、5以下にしてください.", "下余白が、5以下にしてください.", "右余白が、5以下にしてください.", "左余白が、5以下にしてください.",
                      "ヘッダーに[ 文字 : ページ番号 ]が複数設定されています.",
                      "ヘッダーに[ 文字 : ファイル名 ]が複数設定されています.",
                      "ヘッダーに[ 文字 : ページ番号 ]" & vbCrLf & "と[ 文字 : ファイル名 ]が設定されています.",
                      "フッターに[ 文字 : ページ番号 ]が複数設定されています.",
                      "フッターに[ 文字 : ファイル名 ]が複数設定されています.",
                      "フッターに[ 文字 : ページ番号 ]" & vbCrLf & "と[ 文字 : ファイル名 ]が設定されています.",
                      "会社ロゴが複数設定されています.",
                      "会社ロゴファイルが存在しません." & vbCrLf & " none.jpg"}, s.Messages)
        ' TOP:5 in the file confirms the final, accepted save was written.
        Assert.Contains("TOP:5", Session.ReadSettings(pGetSettingFolder(), LayoutFile))
    End Sub

    <Fact>
    Public Sub OnlyAChangeThatTheButtonChecksIsSaved()
        Dim s As Session = New Session().Load()
        Dim strFile As String = pAdd_PathFile(pGetSettingFolder(), LayoutFile)
        ' Saved tells whether the file was rewritten since the previous call. It reports true when
        ' the MARK: line it appended last time is gone, then appends a new one.
        Dim Saved As Func(Of Boolean) = Function()
                                            Dim bolSaved As Boolean = Not File.ReadAllText(strFile).Contains("MARK:")
                                            File.AppendAllText(strFile, "MARK:" & vbLf)
                                            Return bolSaved
                                        End Function
        Dim saves As New List(Of Boolean)
        s.Click(LayoutTests.MENU, Sub(f)
                                      Dim d As frmLayoytW = f
                                      d.cmdSave.PerformClick()
                                      saves.Add(Saved())
                                      d.cmdSave.PerformClick()
                                      saves.Add(Saved())
                                      d.cmbTopL.Text = LayoutTests.COMPANY
                                      d.cmdApply.PerformClick()
                                      saves.Add(Saved())
                                      d.cmdSetString.PerformClick()
                                      saves.Add(Saved())
                                      d.txtLow.Text = "2"
                                      d.cmdSetString.PerformClick()
                                      saves.Add(Saved())
                                      d.cmdApply.PerformClick()
                                      saves.Add(Saved())
                                      d.cmbPageFormat.Text = LayoutTests.CURR
                                      d.cmdApply.PerformClick()
                                      saves.Add(Saved())
                                      d.cmbLogoPar.Text = "050"
                                      d.cmdSetString.PerformClick()
                                      saves.Add(Saved())
                                  End Sub)
        ' A save with nothing changed writes nothing. Apply skips a header-slot change but saves
        ' margin and page-format changes. 文字設定 (cmdSetString) saves slot and logo-scale changes
        ' but skips a margin change.
        Assert.Equal({True, False, False, True, False, True, True, True}, saves)
    End Sub

    <Fact>
    Public Sub EachMarkerIsDrawnAsItsTextAndNoneAsNothing()
        Dim s As Session = LayoutTests.WithSettings()
        Dim doc As Word.Document = s.Doc
        ' In Word, a header's Shapes collection covers all of the section's header and footer
        ' shapes, so the six slots read back as one array.
        Dim Texts As Func(Of String()) = Function() doc.Sections(1).Headers(1).Shapes.Cast(Of Word.Shape)().Select(Function(x) x.TextFrame.TextRange.Text).ToArray()
        s.Click(LayoutTests.MENU, Sub(f)
                                      Dim d As frmLayoytW = f
                                      d.cmbTopL.Text = LayoutTests.COMPANY
                                      d.cmbTopC.Text = LayoutTests.USER
                                      d.cmbTopR.Text = "文字 : 作成日"
                                      d.cmbLowL.Text = LayoutTests.SIGNATURE
                                      d.cmbLowC.Text = "文字 : (Confidential)"
                                      d.cmbLowR.Text = "文字 : [社外秘(公開不可)]"
                                      d.cmdSetString.PerformClick()
                                      ' A "文字 : " entry draws only the text after its prefix,
                                      ' except 作成日, which draws today's date as yyyy/MM/dd after
                                      ' "作成日 : ".
                                      Assert.Equal({"ガルラ商事", "山田", "作成日 : " & Now.ToString("yyyy/MM/dd"), "山田 署名", "(Confidential)", "[社外秘(公開不可)]"}, Texts())
                                      ' NON draws no shape, so the array shrinks to five. Free
                                      ' text typed without the prefix is drawn trimmed.
                                      d.cmbTopC.Text = LayoutTests.NON
                                      d.cmbLowC.Text = " 自由な文字 "
                                      d.cmdSetString.PerformClick()
                                      Assert.Equal({"ガルラ商事", "作成日 : " & Now.ToString("yyyy/MM/dd"), "山田 署名", "自由な文字", "[社外秘(公開不可)]"}, Texts())
                                  End Sub)
    End Sub
End Class
