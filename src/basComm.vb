Option Explicit On
Imports System.IO

''' <summary>
''' Shared helpers that every form and settings module calls: results, numbers and text from
''' input, paths, files, Explorer, dialogs, and the forms' window state and message label.
''' </summary>
Module basComm

    '--- Enum
    Public Enum eRetCode
        ok = 0
        failed = -1
    End Enum
    ''' <summary>
    ''' eGet reads the saved position and applies it to the form; eSave writes the form's current
    ''' position. pGetSaveFormSetting branches only on eGet, so any other value saves.
    ''' </summary>
    Public Enum eGetSave
        eGet = 0
        eSave = 1
    End Enum

    '--- メンバ変数 ---
    ''' <summary>The shared result of the last helper call.</summary>
    Public pRetVal As eRetCode = eRetCode.ok
    ''' <summary>The domain the add-in is not to run in.</summary>
    Private Const mNG_DOMAIN As String = "TOA"

    '-------------------------------------------------------------------
    Public Function pNGDomainTOA(ByVal bolMsg As Boolean) As Boolean
        '/*機能  : 使用できないドメインか確認する
        '/*返り値: True:使用不可のドメイン , False:使用可
        '/*機能説明: bolMsg が True のときは、使用できない理由を表示する
        pNGDomainTOA = (String.Compare(Environment.UserDomainName, mNG_DOMAIN, True) = 0)
        ' The domain check above ignores case, so "toa" is refused as well as "TOA". With bolMsg
        ' False it returns the same result silently, so a caller can test first and decide whether
        ' to show the message.
        If pNGDomainTOA = True And bolMsg = True Then
            MessageBox.Show("ドメイン " & mNG_DOMAIN & " では使用できません.", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Function
    '-------------------------------------------------------------------
    Public Function pGetUserName() As String
        '/*機能  : ログインしているユーザー名を取得する
        pGetUserName = Environment.UserName
    End Function
    '-------------------------------------------------------------------
    Public Function pIn2Number(ByVal strIn As String) As Double
        '/*機能  : 文字列を数値にする
        '/*返り値: 数値 , 数値がないときは 0  ("2.0" : 2 , "050" : 50 , "" : 0)
        pIn2Number = Val(strIn)
    End Function
    '-------------------------------------------------------------------
    Public Function pIn2String(ByVal strIn As String, ByVal bolOption1 As Boolean,
                               ByVal strDefault As String, ByVal bolOption2 As Boolean) As String
        '/*機能  : 文字列を取得する
        '/*返り値: 文字列 , 空のときは strDefault
        '/*機能説明: bolOption1 , bolOption2 はどの呼び出しも False で、使用しない
        If String.IsNullOrEmpty(strIn) Then Return strDefault
        ' Only Nothing and "" fall back to strDefault. A string of spaces, such as "  ", is
        ' returned unchanged.
        Return strIn
    End Function
    '-------------------------------------------------------------------
    Public Function pGetPath2AppData() As String
        '/*機能  : ユーザーのアプリケーションデータのフォルダ
        pGetPath2AppData = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    End Function
    '-------------------------------------------------------------------
    Public Function pGetApp2RouteExecuteName() As String
        '/*機能  : 実行しているプログラム名(拡張子なし)
        '/*機能説明: Word のように .NET でないプログラムのときは、プロセス名
        Dim asmEntry As System.Reflection.Assembly = System.Reflection.Assembly.GetEntryAssembly()
        ' GetEntryAssembly gives Nothing when the host process is not a .NET program, as under
        ' Word, so the process name is used instead.
        If asmEntry Is Nothing Then Return Process.GetCurrentProcess().ProcessName
        ' For a .NET host, Location is the full path of its executable, and only the bare name is
        ' kept. For example, "C:\Tools\App.exe" gives "App".
        Return Path.GetFileNameWithoutExtension(asmEntry.Location)
    End Function
    '-------------------------------------------------------------------
    Public Function pAdd_PathFile(ByVal strFolder As String, ByVal strFile As String) As String
        '/*機能  : フォルダとファイル名をつなぐ("\"区切り)
        If strFolder.EndsWith("\") Then Return strFolder & strFile
        ' Only a trailing "\" is checked. "C:\Data" + "a.ini" gives "C:\Data\a.ini", and "C:\" +
        ' "a.ini" gives "C:\a.ini" without a doubled separator.
        Return strFolder & "\" & strFile
    End Function
    '-------------------------------------------------------------------
    Public Function pAdd_PathFileNet(ByVal strFolder As String, ByVal strFile As String) As String
        '/*機能  : フォルダとファイル名をつなぐ(.NET)
        pAdd_PathFileNet = Path.Combine(strFolder, strFile)
    End Function
    '-------------------------------------------------------------------
    Public Function pGetFilePathName2PathNameNet(ByVal strPathName As String) As String
        '/*機能  : パス付ファイル名からフォルダを取得する
        '/*返り値: フォルダ , フォルダがないとき("Document1" 等)は ""
        '/*機能説明: "\" , "/" のどちらでも区切る。ドライブ直下は "C:\" のように区切りを残す
        Dim intP As Integer = strPathName.LastIndexOfAny({"\"c, "/"c})
        ' No "\" or "/" at all means a bare name such as "Document1", which gives "".
        If intP < 0 Then Return ""
        Dim strFolder As String = strPathName.Substring(0, intP)
        ' Cutting before the last separator would lose a drive root, so the separator is kept
        ' then. "C:\b.docx" has intP = 2, giving "C:", which ends in ":" and becomes "C:\".
        ' "\b.docx" has intP = 0, giving an empty string, which becomes "\". "C:\a\b.docx" gives
        ' "C:\a".
        If strFolder.Length = 0 OrElse strFolder.EndsWith(":") Then strFolder = strPathName.Substring(0, intP + 1)
        Return strFolder
    End Function
    '-------------------------------------------------------------------
    Public Function pGetFilePathName2FileNameNet(ByVal strPathName As String) As String
        '/*機能  : パス付ファイル名からファイル名を取得する
        pGetFilePathName2FileNameNet = strPathName.Substring(strPathName.LastIndexOfAny({"\"c, "/"c}) + 1)
    End Function
    '-------------------------------------------------------------------
    Public Function pGetFileName2NoExtendNet(ByVal strFileName As String) As String
        '/*機能  : ファイル名から拡張子を除く
        Dim strName As String = pGetFilePathName2FileNameNet(strFileName)
        ' The dot is looked for only in the file name part, so a dot in a folder such as
        ' "C:\v1.2\readme" is not taken for an extension, and the whole input is returned.
        Dim intP As Integer = strName.LastIndexOf(".")
        If intP < 0 Then Return strFileName
        ' The folder part is kept. For "C:\a\b.tar.gz" (13 chars), the name "b.tar.gz" is 8 chars
        ' and its last dot is at 5, so 13 - 8 + 5 = 10 chars remain: "C:\a\b.tar".
        Return strFileName.Substring(0, strFileName.Length - strName.Length + intP)
    End Function
    '-------------------------------------------------------------------
    Public Function pGetFileName2ExtendNameNet(ByVal strFileName As String) As String
        '/*機能  : ファイル名の拡張子(ドットなし)を取得する
        Dim strName As String = pGetFilePathName2FileNameNet(strFileName)
        Dim intP As Integer = strName.LastIndexOf(".")
        If intP < 0 Then Return ""
        ' Only the last extension is returned, with its case kept: "b.tar.gz" gives "gz" and
        ' "report.PDF" gives "PDF". A name ending in "." gives "".
        Return strName.Substring(intP + 1)
    End Function
    '-------------------------------------------------------------------
    Public Function pChk_File(ByVal strFile As String) As eRetCode
        '/*機能  : ファイルの存在を確認する
        '/*返り値: eRetCode.ok:存在する , eRetCode.failed:存在しない
        If File.Exists(strFile) Then Return eRetCode.ok
        ' File.Exists is False for a folder path, an empty or Nothing path, or a file that cannot
        ' be accessed, so all of these give failed.
        Return eRetCode.failed
    End Function
    '-------------------------------------------------------------------
    Public Function pFileDelete(ByVal strFile As String, ByVal strOption As String) As eRetCode
        '/*機能  : ファイルを削除する
        '/*返り値: エラーコード
        '/*機能説明: strOption はどの呼び出しも "" で、使用しない
        pFileDelete = eRetCode.failed
        ' The result stays failed unless Delete returns, and every exception is swallowed.
        ' File.Delete does not throw for a missing file in an existing folder, so that case gives
        ' ok.
        Try
            File.Delete(strFile)
            pFileDelete = eRetCode.ok
        Catch ex As Exception
        End Try
    End Function
    '-------------------------------------------------------------------
    Public Function pOpenExplorer(ByVal strFolder As String) As eRetCode
        '/*機能  : エクスプローラーでフォルダを開く
        '/*返り値: エラーコード
        '/*機能説明: 空白や "\" を含むフォルダも一つの引数になるよう、"" で囲む
        pOpenExplorer = eRetCode.failed
        Try
            ' ok only means explorer.exe was started. The folder itself is not checked here.
            Process.Start("explorer.exe", """" & strFolder & """")
            pOpenExplorer = eRetCode.ok
        Catch ex As Exception
        End Try
    End Function
    '-------------------------------------------------------------------
    Public Function pOpenFileDialog(ByVal strInitDir As String, ByVal strExtend As String, ByVal strFileName As String) As String
        '/*機能  : ファイルを開くダイアログ
        '/*返り値: 選択したファイル , キャンセルのときは ""
        Using dlgOpen As New OpenFileDialog()
            dlgOpen.InitialDirectory = strInitDir
            ' The filter allows the one type named by strExtend. For example, "pdf" gives "pdf
            ' (*.pdf)|*.pdf".
            dlgOpen.Filter = strExtend & " (*." & strExtend & ")|*." & strExtend
            dlgOpen.FileName = strFileName
            ' Cancel or closing the dialog gives "". Using disposes the dialog on both return
            ' paths.
            If dlgOpen.ShowDialog() <> DialogResult.OK Then Return ""
            Return dlgOpen.FileName
        End Using
    End Function
    '-------------------------------------------------------------------
    Public Function pGetSaveFormSetting(ByVal bolGet As eGetSave, ByVal frmForm As Form,
                                        ByVal bolOption1 As Boolean, ByVal bolOption2 As Boolean,
                                        ByVal bolLocation As Boolean, ByVal bolOption4 As Boolean,
                                        ByVal bolOption5 As Boolean, ByVal bolOption6 As Boolean,
                                        ByVal bolOption7 As Boolean, ByVal bolOption8 As Boolean) As eRetCode
        '/*機能  : フォームの状態を取得(ロード時)・保存(クローズ時)する
        '/*返り値: エラーコード
        '/*機能説明: bolLocation:画面位置。他のフラグはどの呼び出しも False で、使用しない
        '/*          フォームごとに 設定フォルダ\フォーム名_Form.ini
        pGetSaveFormSetting = eRetCode.failed
        ' Only the window position is stored. With bolLocation False, the call returns failed
        ' without touching the file or the form.
        If bolLocation = False Then Return pGetSaveFormSetting
        ' The file is named by the form's Name, so two forms with the same Name share one
        ' position. The folder is created at add-in startup.
        Dim strFileSN As String = pAdd_PathFile(pGetSettingFolder(), frmForm.Name & "_Form.ini")
        Dim strBuf As String
        Dim intP As Integer = 0
        Dim intLeft As Integer = 0
        Dim intTop As Integer = 0
        Try
            If (bolGet = eGetSave.eGet) Then
                ' On first use there is no file yet: failed is returned and the form keeps its
                ' designed StartPosition.
                If (File.Exists(strFileSN) = False) Then Return pGetSaveFormSetting
                Using srRead As New StreamReader(strFileSN, System.Text.Encoding.GetEncoding("Shift-JIS"))
                    Do
                        strBuf = srRead.ReadLine()
                        If strBuf Is Nothing Then Exit Do
                        intP = InStr(strBuf, ":")
                        If (intP > 0) Then
                            ' The key includes the colon. For "LEFT:120", InStr gives 5,
                            ' Mid(strBuf, 1, 5) is "LEFT:" and the value is "120". Keys are
                            ' case-sensitive, other lines are ignored, and a missing key leaves 0.
                            Select Case Mid(strBuf, 1, intP)
                                Case "LEFT:"
                                    ' pIn2Number uses Val, so an unreadable value reads as 0. CInt
                                    ' rounds, and a value too large for Integer throws, which the
                                    ' Catch below turns into failed.
                                    intLeft = CInt(pIn2Number(Mid(strBuf, intP + 1)))
                                Case "TOP:"
                                    intTop = CInt(pIn2Number(Mid(strBuf, intP + 1)))
                            End Select
                        End If
                    Loop
                End Using
                ' WinForms uses Location at first show only when StartPosition is Manual, so this
                ' must be set along with the point.
                frmForm.StartPosition = FormStartPosition.Manual
                ' A file that has neither line places the form at (0, 0).
                frmForm.Location = New Point(intLeft, intTop)
            Else
                ' False overwrites the file on every save. The encoding matches the one used for
                ' reading.
                Using swrite As New StreamWriter(strFileSN, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
                    swrite.WriteLine("LEFT:" & frmForm.Left.ToString)
                    swrite.WriteLine("TOP:" & frmForm.Top.ToString)
                End Using
            End If
            ' This is reached only when no exception occurred. A file that cannot be opened,
            ' written or parsed leaves the result failed through the empty Catch.
            pGetSaveFormSetting = eRetCode.ok
        Catch ex As Exception
        End Try
    End Function
    '-------------------------------------------------------------------
    Public Function pGetAppVersion(ByVal bolFull As Boolean) As String
        '/*機能  : アドインのバージョン
        '/*機能説明: bolFull はどの呼び出しも True で、4 桁すべてを返す
        pGetAppVersion = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
    End Function
    '-------------------------------------------------------------------
    Public Sub pShowMessageLabel(ByVal frmForm As Form, ByVal lblLabel As Label, ByVal bolShow As Boolean,
                                 ByVal strMsg As String, ByVal intWait As Long)
        '/*機能  : メッセージラベルの表示・非表示
        '/*機能説明: 処理中にも見えるよう、すぐに描画して intWait(ミリ秒) 待つ
        lblLabel.Text = strMsg
        lblLabel.Visible = bolShow
        If bolShow = True Then lblLabel.BringToFront()
        ' Update paints the label straight away, so it shows even while the UI thread stays busy
        ' in the work that follows. Hiding the label also repaints and waits.
        frmForm.Update()
        pSleepDoEvents(intWait)
    End Sub
    '-------------------------------------------------------------------
    Public Sub pControlRedrawOff(ByVal frmForm As Form)
        '/*機能  : フォームの再描画を止める(pControlRedrawOn と組で使う)
        frmForm.SuspendLayout()
    End Sub
    '-------------------------------------------------------------------
    Public Sub pControlRedrawOn(ByVal frmForm As Form)
        '/*機能  : フォームの再描画を再開する
        frmForm.ResumeLayout(True)
        ' ResumeLayout(True) carries out any layout held back since pControlRedrawOff, and Refresh
        ' then repaints the form and its children at once. SuspendLayout calls nest, so each Off
        ' needs one On.
        frmForm.Refresh()
    End Sub
    '-------------------------------------------------------------------
    Public Sub pEnabledCommandBoutton(ByVal frmForm As Control, ByVal bolEnabled As Boolean,
                                      ByVal bolOption1 As Boolean, ByVal bolOption2 As Boolean)
        '/*機能  : フォーム上のコマンドボタン(パネル内も)の使用可・不可
        '/*機能説明: bolOption1 , bolOption2 はどの呼び出しも False , True で、使用しない
        For Each ctlWork As Control In frmForm.Controls
            ' Buttons are switched and not searched further. Any other control with children, such
            ' as a Panel or GroupBox, is walked recursively, so nested buttons are reached.
            ' Controls that are not buttons keep their state.
            If TypeOf ctlWork Is Button Then
                ctlWork.Enabled = bolEnabled
            ElseIf ctlWork.HasChildren Then
                pEnabledCommandBoutton(ctlWork, bolEnabled, bolOption1, bolOption2)
            End If
        Next
    End Sub
    '-------------------------------------------------------------------
    Public Function pAddListBoxItem(ByVal strItem As String, ByVal lstList As ListBox,
                                    ByVal bolNoSame As Boolean, ByVal bolOption2 As Boolean,
                                    ByVal bolSelect As Boolean, ByVal bolOption4 As Boolean,
                                    ByVal bolOption5 As Boolean, ByVal bolOption6 As Boolean,
                                    ByVal bolNoBlank As Boolean) As Integer
        '/*機能  : リストボックスに項目を追加する
        '/*返り値: 項目の位置 , 追加しないときは -1
        '/*機能説明: bolNoSame:同じ項目は追加しない , bolSelect:その項目を選択する ,
        '/*          bolNoBlank:空白だけの項目は追加しない。他のフラグはどの呼び出しも False で、使用しない
        If bolNoBlank = True And strItem.Trim().Length = 0 Then Return -1
        Dim intNo As Integer = -1
        ' IndexOf compares strings case-sensitively, so "A" and "a" both get added. A match
        ' returns the existing position, and that item is selected if bolSelect is set.
        If bolNoSame = True Then intNo = lstList.Items.IndexOf(strItem)
        ' Add returns the position where the item went in; in a sorted ListBox this is not always
        ' the last position.
        If intNo = -1 Then intNo = lstList.Items.Add(strItem)
        If bolSelect = True Then lstList.SelectedIndex = intNo
        Return intNo
    End Function
End Module
