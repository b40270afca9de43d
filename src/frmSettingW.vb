''' <summary>
''' Edits and saves the application settings: company, user, footer, column width, row height, font
''' and an optional JPG logo path. Shown loads the stored settings into the text boxes once, falling
''' back to the current user name and a blank company when the read fails. The font dialog, the
''' browse button and drag-and-drop onto the logo box fill the font and logo fields. OK runs ChkForm
''' to copy and validate the fields into a new settings record, saves it and the logo path, updates
''' the shared piSt, then closes. The window's own layout is read on Load and written on
''' FormClosing, whichever button closes it.
''' </summary>
Public Class frmSettingW
    ''' <summary>
    ''' Set on the first Shown so the settings are read into the controls only once; later Shown
    ''' events skip that and only turn redraw back on and hide the label.
    ''' </summary>
    Private mbolShown As Boolean = False
    ''' <summary>
    ''' Set while an OK click is being handled, so a second click is ignored until the first
    ''' finishes.
    ''' </summary>
    Private mbolEvents As Boolean = False
    Private Sub frmSettingW_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        pGetSaveFormSetting(eGetSave.eSave, Me, False, False, True, False, False, False, False, False)
    End Sub

    Private Sub frmSettingW_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        pGetSaveFormSetting(eGetSave.eGet, Me, False, False, True, False, False, False, False, False)
        Me.Text = Me.Text & " ver : " & pGetAppVersion(True)
        ' KeyPreview makes the form's KeyDown see keys before the focused control, so Enter can
        ' move focus from any box.
        Me.KeyPreview = True
        Me.AllowDrop = True
        Me.txtFileLogo.AllowDrop = True

        Me.lblMessage.Visible = False
    End Sub
    ''' <summary>
    ''' フォームShown時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmSettingW_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Me.mbolShown = False Then
            Me.mbolShown = True
            Application.DoEvents()
            pShowMessageLabel(Me, Me.lblMessage, True, "準備中です...", 3)
            pControlRedrawOff(Me)
            ' On failure, piSt still supplies the footer, sizes and font, but the company starts
            ' blank and the user comes from pGetUserName.
            pRetVal = pGetSaveSetting(eGetSave.eGet, piSt)
            If pRetVal = eRetCode.failed Then
                Me.txtComp.Text = ""
                Me.txtUser.Text = pGetUserName()
                Me.txtFooter.Text = piSt.strFooter
                Me.txtColW.Text = piSt.sgnColW.ToString()
                Me.txtRowH.Text = piSt.sgnRowH.ToString()
                Me.txtFontSize.Text = piSt.sgnFontSize.ToString()
                Me.txtFontName.Text = piSt.strFontName
                Me.txtFontBold.Text = piSt.strFontBold
            Else
                Me.txtComp.Text = piSt.strCompanyName
                Me.txtUser.Text = piSt.strUserName
                Me.txtFooter.Text = piSt.strFooter
                Me.txtColW.Text = piSt.sgnColW.ToString()
                Me.txtRowH.Text = piSt.sgnRowH.ToString()
                Me.txtFontSize.Text = piSt.sgnFontSize.ToString()
                Me.txtFontName.Text = piSt.strFontName
                Me.txtFontBold.Text = piSt.strFontBold
            End If

            Dim strFile As String = ""
            ' A failed read leaves the logo box empty, so no logo is used until one is picked.
            pRetVal = pGetSaveSettingFileLogo(eGetSave.eGet, strFile)
            If pRetVal = eRetCode.failed Then
                Me.txtFileLogo.Text = ""
            Else
                Me.txtFileLogo.Text = strFile
            End If
            Application.DoEvents()
        End If
        ' These run on every Shown, not just the first, so redraw is always re-enabled and the
        ' label hidden.
        pControlRedrawOn(Me)
        pShowMessageLabel(Me, Me.lblMessage, False, "準備中です...", 3)
    End Sub
    ''' <summary>
    ''' フォーム上でキーが押されたときのイベント
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">KeyEventArgs</param>
    ''' <remarks></remarks>
    Private Sub frmSetting_KeyDown(
            ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs
                                    ) Handles Me.KeyDown
        Dim bolFocus As Boolean = True
        If e.KeyCode = Keys.Enter Then
            ' Only a bare Shift moves focus backwards; Enter with any other modifier set,
            ' Ctrl+Shift included, moves forwards.
            bolFocus = Not (e.Modifiers = Keys.Shift)
            Me.SelectNextControl(Me.ActiveControl, bolFocus, True, True, True)
            'マルチライン可能なオブジェクトの場合改行となるため、
            '改行させない場合は、キーイベントを無効化
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' 会社のロゴ(jpg)ファイル
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント発生時　引数</param>
    ''' <remarks></remarks>
    Private Sub cmdRef_Click(sender As Object, e As EventArgs) Handles cmdRef.Click
        Dim strFile As String = Me.txtFileLogo.Text.Trim()
        Dim strInitDir As String = ""
        Dim strFileName As String = ""
        ' With an empty box the dialog starts at C:\; otherwise it opens in the current file's
        ' folder with that name preselected.
        If strFile.Length = 0 Then
            strFile = pOpenFileDialog("C:\", "jpg", "")
        Else
            strInitDir = pGetFilePathName2PathNameNet(strFile)
            strFileName = pGetFilePathName2FileNameNet(strFile)
            strFile = pOpenFileDialog(strInitDir, "jpg", strFileName)
        End If
        ' An empty result means the dialog was cancelled, so the existing path is kept.
        If strFile.Length = 0 Then
            Exit Sub
        Else
            Me.txtFileLogo.Text = strFile
        End If

    End Sub
    ''' <summary>
    ''' ファイルのフォルダ(全共通)
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント発生時　引数</param>
    ''' <remarks></remarks>
    Private Sub lblFileLogFolder_DoubleClick(sender As Object, e As EventArgs) Handles lblFileLogFolder.DoubleClick
        Dim strFile As String = Me.txtFileLogo.Text.Trim()
        Dim strAns As String = ""
        ' The folder is opened only when the logo file exists, so a stale or typed path gets a
        ' warning instead.
        pRetVal = pChk_File(strFile)
        If pRetVal = eRetCode.failed Then
            strAns = "ロゴファイルが存在しません."
            MessageBox.Show(Me, strAns, "確認", MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            pOpenExplorer(pGetFilePathName2PathNameNet(strFile))
        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' フォントダイアログを処理の実行
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント発生時　引数</param>
    ''' <remarks></remarks>
    Private Sub cmdFont_Click(sender As Object, e As EventArgs) Handles cmdFont.Click
        Try
            If Me.objFontDialog.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                '処理なし
            Else
                Me.txtFontName.Text = Me.objFontDialog.Font.Name
                ' Size is a Single and is converted to text implicitly, so ChkForm later reads it
                ' back through pIn2Number.
                Me.txtFontSize.Text = Me.objFontDialog.Font.Size

                If Me.objFontDialog.Font.Bold = True Then
                    Me.txtFontBold.Text = "太字"
                Else
                    Me.txtFontBold.Text = "普通"
                End If
            End If
        Catch ex As Exception

        End Try
        ' Focus goes to the size box whether or not the dialog was accepted.
        Me.txtFontSize.Focus()
    End Sub
    ''' <summary>
    ''' [OK]ボタンを選択時
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント発生時　引数</param>
    ''' <remarks></remarks>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        '連続クリック禁止
        If Me.mbolEvents = True Then
            Exit Sub
        Else
            Me.mbolEvents = True
        End If

        ' A fresh record is filled by ChkForm, so the shared piSt changes only after the save
        ' succeeds.
        Dim pioSt As New pinfSetting       '設定情報

        pShowMessageLabel(Me, Me.lblMessage, True, "チェック中です...", 3)
        pRetVal = ChkForm(pioSt)
        If pRetVal = eRetCode.failed Then
            '処理なし
        Else
            pShowMessageLabel(Me, Me.lblMessage, True, "保存中です...", 3)
            '-- 設定ファイルへのデータセット
            pRetVal = pGetSaveSetting(eGetSave.eSave, pioSt)
            If pRetVal = eRetCode.failed Then
                '処理なし
            Else
                ' piSt is replaced only after the settings were written, keeping memory and
                ' storage in step.
                piSt = pioSt
                pGetSaveSettingFileLogo(eGetSave.eSave, pioSt.strFileLogo)
                Me.Close()
            End If
        End If
        ' This still runs after Close, so the label is hidden and the guard reset even when
        ' validation or saving fails and the form stays open.
        pShowMessageLabel(Me, Me.lblMessage, False, "準備中です...", 3)
        Me.mbolEvents = False
    End Sub
    ''' <summary>
    ''' 設定フォルダを開く
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdFolderSetting_Click(sender As Object, e As EventArgs) Handles cmdFolderSetting.Click
        ' Opens the folder returned by pGetSettingFolder.
        Dim strFolderName As String = pGetSettingFolder()
        pOpenExplorer(strFolderName)
    End Sub
    ''' <summary>
    ''' [キャンセル]ボタン選択処理
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント発生時　引数</param>
    ''' <remarks></remarks>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' 会社のロゴファイルのドラック＆ドロップの動作
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">フォルダ・ファイルのパスを含んだDragEventArgs</param>
    ''' <remarks></remarks>
    Private Sub txtFileLogo_DragDrop(sender As Object, e As DragEventArgs) Handles txtFileLogo.DragDrop
        Dim strAns As String = ""
        ' This value is overwritten below before it is tested.
        Dim fileAttr As System.IO.FileAttributes = System.IO.File.GetAttributes("C:\")
        Dim strFiles As String()
        Dim strExten As String = ""

        strFiles = e.Data.GetData(DataFormats.FileDrop)
        Application.DoEvents()

        '複数のファイルはNG
        If (strFiles.Length > 1) Then
            strAns = "複数は設定できません."
        Else
            'フォルダはNG
            fileAttr = System.IO.File.GetAttributes(strFiles(0))
            ' The Directory bit is masked out, so a folder is rejected whatever other attributes
            ' it has.
            If (fileAttr And System.IO.FileAttributes.Directory) = System.IO.FileAttributes.Directory Then
                strAns = "フォルダは追加できませんでした."
            Else
                strExten = pGetFileName2ExtendNameNet(strFiles(0)).ToLower()
                ' The extension is lower-cased first, so "LOGO.JPG" passes while "logo.jpeg" or
                ' "logo.png" is refused.
                If strExten <> "jpg" Then
                    strAns = "拡張子 jpg 以外は追加できません."
                Else
                    Me.txtFileLogo.Text = strFiles(0)
                End If
            End If
        End If
        If strAns.Length > 0 Then
            MessageBox.Show(Me, strAns, "確認", MessageBoxButtons.OK,
                                       MessageBoxIcon.Exclamation)
        End If
        Me.txtFileLogo.Focus()
        Application.DoEvents()
    End Sub

    Private Sub txtFileLogo_DragEnter(sender As Object, e As DragEventArgs) Handles txtFileLogo.DragEnter
        ' Only dropped files are accepted here. DragDrop does the checks for count, folder and
        ' extension.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy Else e.Effect = DragDropEffects.None
    End Sub
    ''' <summary>
    ''' テキストボックスのKeyPressイベント
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">KeyPressEventArgs</param>
    Private Sub TextBox_KeyPress(
            ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs
                                ) Handles txtComp.KeyPress,
                                          txtUser.KeyPress,
                                          txtFooter.KeyPress,
                                          txtColW.KeyPress,
                                          txtRowH.KeyPress,
                                          txtFontSize.KeyPress
        ' Setting Handled in KeyDown does not stop the KeyPress character, so Enter and Esc are
        ' swallowed here too to avoid a line break or beep; the font name and bold boxes are not
        ' wired to this handler.
        If e.KeyChar = ControlChars.Cr OrElse e.KeyChar = Chr(Keys.Escape) Then '27(ESCキー)のこと
            '改行させない場合は、キーイベントを無効化
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' 入力をチェック
    ''' </summary>
    ''' <param name="rpiSt">入力情報</param>
    ''' <returns>eRetCode.ok:OK, eRetCode.failed:エラーあり</returns>
    ''' <remarks></remarks>
    Private Function ChkForm(
                            ByRef rpiSt As pinfSetting
                            ) As eRetCode
        ' Starts as ok and becomes failed only through the Catch or a non-empty message below.
        ChkForm = eRetCode.ok
        Dim strAns As String = ""

        '会社名を設定
        rpiSt.strCompanyName = Me.txtComp.Text.Trim()
        'ユーザー名を設定
        rpiSt.strUserName = Me.txtUser.Text.Trim()
        'フッター(左)を設定
        rpiSt.strFooter = Me.txtFooter.Text.Trim()
        ' All three numbers go through pIn2Number and are only range-checked after every field has
        ' been copied.
        rpiSt.sgnColW = pIn2Number(Me.txtColW.Text)
        rpiSt.sgnRowH = pIn2Number(Me.txtRowH.Text)
        rpiSt.sgnFontSize = pIn2Number(Me.txtFontSize.Text)
        rpiSt.strFontName = Me.txtFontName.Text.Trim()
        ' Empty font name and weight fall back to fixed defaults, so they never fail validation.
        If rpiSt.strFontName.Length = 0 Then rpiSt.strFontName = "ＭＳ Ｐゴシック"
        rpiSt.strFontBold = Me.txtFontBold.Text.Trim()
        If rpiSt.strFontBold.Length = 0 Then rpiSt.strFontBold = "標準"
        ' The template path is always stored empty from this form.
        rpiSt.strFileTemplate = ""
        rpiSt.strFileLogo = Me.txtFileLogo.Text.Trim()

        Try
            ' Checks run in order and only the first failing one sets a message; with column width
            ' 3 and row height 10, only the row height message appears.
            If rpiSt.strCompanyName.Length = 0 Then
                strAns = "会社名が未設定です."
            ElseIf rpiSt.strUserName.Trim.Length = 0 Then
                strAns = "ユーザー名が未設定です."
            ElseIf rpiSt.strFooter.Trim().Length = 0 Then
                strAns = "フッター(左)が未設定です."
            ElseIf rpiSt.sgnColW < 3 Or rpiSt.sgnColW > 99 Then
                strAns = "列幅は、3～99 の範囲です."
            ElseIf rpiSt.sgnRowH < 2 Or rpiSt.sgnRowH > 9 Then
                strAns = "行高さは、2～9 の範囲です."
            ElseIf rpiSt.sgnFontSize < 8 Or rpiSt.sgnFontSize > 99 Then
                strAns = "フォントサイズは、8～99 の範囲です."
            Else
                '--- 存在チェック(ロゴファイル)
                If rpiSt.strFileLogo.Length > 0 Then
                    pRetVal = pChk_File(rpiSt.strFileLogo)
                    If pRetVal = eRetCode.ok Then
                        '処理なし
                    Else
                        strAns = "会社ロゴファイルが存在しない."
                    End If
                End If
            End If
        Catch ex As Exception
            strAns = "ChkFrom.エラーがありました."
            strAns = strAns & ControlChars.NewLine & " " & ex.Message
            strAns = strAns & ControlChars.NewLine & "のエラーがありました."
            MessageBox.Show(Me, strAns, "確認", MessageBoxButtons.OK,
                                       MessageBoxIcon.Exclamation)
            ' The exception path shows its own message, so failed here makes the block below skip
            ' and no second box appears.
            ChkForm = eRetCode.failed
        End Try
        If ChkForm = eRetCode.failed Then
            '処理なし
        Else
            If strAns.Length = 0 Then
                '処理なし
            Else
                MessageBox.Show(Me, strAns, "確認", MessageBoxButtons.OK,
                               MessageBoxIcon.Exclamation)
                ChkForm = eRetCode.failed
            End If
        End If
        ' rpiSt stays filled even when the result is failed; cmdOK then does not save it.
        Return ChkForm
    End Function
End Class
