''' <summary>設定: the settings dialog.</summary>
Public Class SettingTests
    ''' <summary>
    ''' Both files are read and written under pGetSettingFolderBENRY: one for the main settings, one
    ''' for the logo path.
    ''' </summary>
    Private Const SETTING As String = "aldafenBenry_Setting.ini"
    Private Const LOGO_FILE As String = "aldafenBenry_FileLogo.ini"

    <Fact>
    Public Sub OpensWithTheSavedSettingsAndOkSavesThemAndTheLogoAndCloses()
        Dim s As New Session()
        ' An 8×8 JPEG makes the logo path exist, so OK passes the logo check.
        Dim strLogo As String = Session.MakeJpg("logo.jpg", 8, 8)
        Session.WriteSettings(pGetSettingFolderBENRY(), SETTING, "COMPANY_NAME:ガルラ商事", "USER_NAME:山田", "FOOTER:署名です",
                              "COL_WIDTH:4", "ROW_HEIGHT:5", "FONT_SIZE:11", "FONT_NAME:IPAGothic", "FONT_BOLD:太字")
        Session.WriteSettings(pGetSettingFolderBENRY(), LOGO_FILE, "FILE_LOG:" & strLogo)
        s.Load()
        Dim dlg As frmSettingW = Nothing
        s.Click("設定", Sub(f)
                          Dim d As frmSettingW = f
                          dlg = d
                          ' Fields show the saved values as written, for example "4" rather than
                          ' "4.0". The caption ends with the assembly version.
                          Assert.Equal({"ガルラ商事", "山田", "署名です", "4", "5", "11", "IPAGothic", "太字", strLogo},
                                       {d.txtComp.Text, d.txtUser.Text, d.txtFooter.Text, d.txtColW.Text, d.txtRowH.Text, d.txtFontSize.Text, d.txtFontName.Text, d.txtFontBold.Text, d.txtFileLogo.Text})
                          Assert.EndsWith(" ver : " & GetType(frmSettingW).Assembly.GetName().Version.ToString(), d.Text)
                          d.txtComp.Text = "新会社"
                          d.txtFontSize.Text = "12"
                          d.txtFileLogo.Text = ""
                          ' A valid OK saves and hides the dialog. Clearing the logo field clears
                          ' the saved logo path.
                          d.cmdOK.PerformClick()
                          Assert.False(d.Visible)
                      End Sub)
        ' The first three lines of the saved file are skipped. The key lines follow in this order,
        ' and piSt is updated in memory as well.
        Assert.Equal({"COMPANY_NAME:新会社", "USER_NAME:山田", "FOOTER:署名です", "COL_WIDTH:4", "ROW_HEIGHT:5", "FONT_SIZE:12", "FONT_NAME:IPAGothic", "FONT_BOLD:太字"},
                     Session.ReadSettings(pGetSettingFolderBENRY(), SETTING).Skip(3))
        Assert.Equal("FILE_LOG:", Session.ReadSettings(pGetSettingFolderBENRY(), LOGO_FILE).Last())
        Assert.Equal("新会社", piSt.strCompanyName)
    End Sub

    <Fact>
    Public Sub CancelSavesNothing()
        Dim s As Session = New Session().Load()
        s.Click("設定", Sub(f)
                          Dim d As frmSettingW = f
                          Assert.Equal(pGetUserName(), d.txtUser.Text)
                          d.txtComp.Text = "ガルラ商事"
                          d.txtFooter.Text = "署名"
                          d.cmdCancel.PerformClick()
                      End Sub)
        ' Cancel leaves the settings folder without any file.
        Assert.Empty(Directory.GetFiles(pGetSettingFolderBENRY()))
    End Sub

    <Fact>
    Public Sub RefStartsInTheLogosFolderAndTheFolderButtonsReachExplorer()
        Dim s As Session = New Session().Load()
        Dim strLogo As String = Session.MakeJpg("logo.jpg", 8, 8)
        s.Click("設定", Sub(f)
                          Dim d As frmSettingW = f
                          ' With the logo field empty, Ref opens at C:\ with no file name. Each
                          ' file dialog is cancelled by the session. A text drop, which carries no
                          ' file list, leaves the field unchanged. The second Ref then starts in
                          ' the logo's folder with its file name.
                          d.cmdRef.PerformClick()
                          d.txtFileLogo.Text = strLogo
                          Session.Drop(d.txtFileLogo, New DataObject(DataFormats.Text, "logo.jpg"))
                          Assert.Equal(strLogo, d.txtFileLogo.Text)
                          d.cmdRef.PerformClick()
                          ' Double-clicking the logo-folder label and the settings-folder button
                          ' each start Explorer. Their order is not fixed, so the two folders are
                          ' compared sorted after polling for both log lines.
                          Session.Raise(d.lblFileLogFolder, "DoubleClick", EventArgs.Empty)
                          d.cmdFolderSetting.PerformClick()
                      End Sub)
        Assert.Equal({"C:\", ""}, s.FileDialogs(0))
        Assert.Equal({Session.DocFolder, "logo.jpg"}, s.FileDialogs(1))
        Dim opened As String() = Nothing
        For i As Integer = 1 To 50
            opened = Session.ExplorerOpened()
            If opened.Length = 2 Then Exit For
            Threading.Thread.Sleep(50)
        Next
        Assert.Equal({Session.DocFolder, pGetSettingFolder()}.OrderBy(Function(x) x), opened.OrderBy(Function(x) x))
    End Sub

    <Fact>
    Public Sub OkRefusesEachMissingOrOutOfRangeFieldAndAMissingLogo()
        Dim s As Session = New Session().Load()
        ' Each case gives a field, a bad value and the expected message. A single space counts as
        ' empty, 2.9 is below 3, 10 is above 9, and both 7 and 100 fall outside 8–99.
        Dim cases As String()() = {
            ({"txtComp", " ", "会社名が未設定です."}),
            ({"txtUser", "", "ユーザー名が未設定です."}),
            ({"txtFooter", "", "フッター(左)が未設定です."}),
            ({"txtColW", "2.9", "列幅は、3～99 の範囲です."}),
            ({"txtRowH", "10", "行高さは、2～9 の範囲です."}),
            ({"txtFontSize", "7", "フォントサイズは、8～99 の範囲です."}),
            ({"txtFontSize", "100", "フォントサイズは、8～99 の範囲です."}),
            ({"txtFileLogo", Path.Combine(Session.DocFolder, "none.jpg"), "会社ロゴファイルが存在しない."})}
        s.Click("設定", Sub(f)
                          Dim d As frmSettingW = f
                          For Each c In cases
                              ' Every field is reset to a valid value first, so only the case's
                              ' field can fail.
                              d.txtComp.Text = "ガルラ商事"
                              d.txtUser.Text = "山田"
                              d.txtFooter.Text = "署名"
                              d.txtColW.Text = "3.5"
                              d.txtRowH.Text = "3"
                              d.txtFontSize.Text = "10"
                              d.txtFileLogo.Text = ""
                              d.Controls(c(0)).Text = c(1)
                              d.cmdOK.PerformClick()
                              ' A refused OK keeps the dialog open.
                              Assert.True(d.Visible)
                          Next
                      End Sub)
        Assert.Equal(cases.Select(Function(c) c(2)), s.Messages)
        ' None of the refused OKs wrote a file.
        Assert.Empty(Directory.GetFiles(pGetSettingFolderBENRY()))
    End Sub

    <Fact>
    Public Sub EnterMovesToTheNextControlAndShiftEnterBackInBothDialogs()
        Dim s As Session = New Session().Load()
        s.Click("設定", Sub(f)
                          Dim d As frmSettingW = f
                          ' Session.Press reaches the form only with KeyPreview on, so these steps
                          ' also show that both dialogs preview keys. Enter moves forward and
                          ' Shift+Enter moves back, here txtFooter to txtUser to txtComp.
                          d.txtUser.Select()
                          Session.Press(d, Keys.Enter)
                          Assert.Same(d.txtFooter, d.ActiveControl)
                          Session.Press(d, Keys.Enter Or Keys.Shift)
                          Session.Press(d, Keys.Enter Or Keys.Shift)
                          Assert.Same(d.txtComp, d.ActiveControl)
                      End Sub)
        s.Click(LayoutTests.MENU, Sub(f)
                                      Dim d As frmLayoytW = f
                                      d.txtTop.Select()
                                      Session.Press(d, Keys.Enter)
                                      Assert.NotSame(d.txtTop, d.ActiveControl)
                                      Session.Press(d, Keys.Enter Or Keys.Shift)
                                      Assert.Same(d.txtTop, d.ActiveControl)
                                  End Sub)
    End Sub
End Class
