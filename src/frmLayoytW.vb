' Provides the Word add-in form where page margins and the six header and footer slots (left,
' centre and right of each) are edited, saved and applied to the active document. On first show it
' loads the stored layout and logo path into the controls. Each action button runs ChkForm to read
' and validate the controls into a settings record, saves the record when it differs from the
' stored one, then calls WordSetMarginDocument, WordSetHeaderFooter or both. WordSetHeaderFooter
' turns each slot label into text through GetSelectString, collects the results in an array that
' puts file name and page number first, removes earlier add-in text boxes and then draws text
' boxes, fields, page numbers or a logo picture. A history of slot combinations is kept in a
' Shift-JIS file: it is loaded on show, extended by every successful ChkForm and rewritten on
' close, while the flags mbolEvents, mbolShown and mbolReadHis keep handlers from re-entering or
' reacting during loading.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core

''' <summary>
''' The label constants declared below are both the items listed in every slot combo and the keys
''' that ChkForm, GetSelectString and WordSetHeaderFooter compare against. Stored settings and
''' history rows hold these same label texts, so changing a constant's text stops older stored
''' values from matching any combo item or branch.
''' </summary>
Public Class frmLayoytW
    '**********************************************
    '   構造体定義
    '**********************************************
    ''' <summary>ヘッダフッタの位置パターン用</summary>
    Private Structure minfHeaderFooter
        ''' <summary>
        ''' Text resolved by GetSelectString for the slot. For the file name, page number and
        ''' company logo it keeps the label itself, which is how the drawing loop tells those three
        ''' apart from plain text drawn in a box.
        ''' </summary>
        Dim strMoji As String
        ''' <summary>
        ''' Alignment constant for left, centre or right, applied to the paragraph, field or page
        ''' number drawn for this slot.
        ''' </summary>
        Dim intAlign As Integer
        ''' <summary>
        ''' True for the three header slots, False for the three footer slots; chooses the pane
        ''' opened with SeekView and the header or footer collection written to.
        ''' </summary>
        Dim bolHeader As Boolean
        ''' <summary>
        ''' Slot number 0 to 5 in the order header left, centre, right, footer left, centre, right;
        ''' the logo branch picks its own position from this number.
        ''' </summary>
        Dim intPatternNo As Integer
        ''' <summary>
        ''' Preset top-left point of the slot's text box, computed from page size, margins and
        ''' header or footer distance before anything is drawn.
        ''' </summary>
        Dim sgnX As Single
        Dim sgnY As Single
        ''' <summary>
        ''' Marks entries that received a slot. The drawing loop skips the rest; with ten entries
        ''' and at most six slots, at least four entries stay unmarked.
        ''' </summary>
        Dim bolSetData As Boolean
        ''' <summary>テキストボックス名</summary>
        Dim strShapeName As String
    End Structure
    '**********************************************
    '   変数定義
    '**********************************************
    '現在の制御
    Private mbolShown As Boolean = False
    ''' <summary>
    ''' Re-entry guard shared by the five save and apply buttons: each sets it on entry and clears
    ''' it at its EndSub label, so a second click while one handler is still working is ignored.
    ''' </summary>
    Private mbolEvents As Boolean = False
    ''' <summary>
    ''' True only while GetSaveSettingHistory refills lstHis, so that lstHis_SelectedIndexChanged
    ''' does not copy rows into the slot combos while the list is being loaded.
    ''' </summary>
    Private mbolReadHis As Boolean = False      '履歴選択の制御       True:読み込み中    False:読み込み中でない
    ''' <summary>
    ''' Remembers whether focus was last in a margin text box or a combo, so the GotFocus handlers
    ''' change the TabStop flags only when focus moves from one group to the other.
    ''' </summary>
    Private mstrCurrControl As String = ""                    'NULL:未設定 , TextBox:テキストボックス , ComboBox:コンボボックス
    '**********************************************
    '   定数定義
    '**********************************************
    ''' <summary>画面の幅</summary>
    Private Const mFORM_W = 616
    ''' <summary>画面の高さ</summary>
    Private Const mFORM_H = 373
    ''' <summary>ヘッダフッタの書式 , ページ数位置の設定</summary>
    Private Const mINT_INDEX_PAGENO As Integer = 0
    ''' <summary>ヘッダフッタの書式 , ファイル位置の設定</summary>
    Private Const mINT_INDEX_FILE_NAME As Integer = 1
    ''' <summary>ヘッダフッタの書式 , その他位置の設定</summary>
    Private Const mINT_INDEX_OTHER As Integer = -1
    ''' <summary>現在のコントロール種別 , テキストボックス</summary>
    Private Const mMSG_TEXT_BOX As String = "TextBox"
    ''' <summary>現在のコントロール種別 , コンボボックス</summary>
    Private Const mMSG_COMBO_BOX As String = "ComboBox"
    'ページ数の書式
    ''' <summary>ページ数書式 , 現在のページ</summary>
    Private Const mMSG_PAGE_FORMAT_CURR As String = " ? "
    ''' <summary>ページ・数書式 , 現在のページ / 全体のページ数</summary>
    Private Const mMSG_PAGE_FORMAT_TOTAL As String = " ? / ? "
    '各配置項目
    ''' <summary>各項目の設定 , 設定なし</summary>
    Private Const mMSG_NON As String = "<設定なし>(空白)"
    ''' <summary>各項目の設定 , 会社名</summary>
    Private Const mMSG_COMPANY_NAME As String = "文字 : 設定.会社名"
    ''' <summary>各項目の設定 , ユーザー名</summary>
    Private Const mMSG_USER_NAME As String = "文字 : 設定.ユーザー名"
    ''' <summary>各項目の設定 , 会社ロゴ</summary>
    Private Const mMSG_COMPANY_LOGO As String = "図形 : 会社ロゴ"
    ''' <summary>各項目の設定 , ファイル名</summary>
    Private Const mMSG_FILE_NAME As String = "文字 : ファイル名"
    ''' <summary>各項目の設定 , ページ番号</summary>
    Private Const mMSG_PAGENO As String = "文字 : ページ番号"
    ''' <summary>各項目の設定 , 作成日</summary>
    Private Const mMSG_CREATE_DATE As String = "文字 : 作成日"
    ''' <summary>各項目の設定 , フッター署名</summary>
    Private Const mMSG_SIGNATURE As String = "文字 : 署名"
    ''' <summary>各項目の設定 , Confidential</summary>
    Private Const mMSG_CONFIDENTIAL As String = "文字 : (Confidential)"
    ''' <summary>各項目の設定 , 社外秘</summary>
    Private Const mMSG_社外秘 As String = "文字 : [社外秘(公開不可)]"
    '**********************************************************************
    '   機能 : フォームクローズ前
    '   入力 : 
    '   備考 : 画面を閉じる前にフォーム状態の保存
    '**********************************************************************
    Private Sub frmLayoyt_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Form state and history are written here rather than when the history buttons are
        ' pressed, so rows added or deleted during the session reach the history file only when
        ' the form closes.
        pGetSaveFormSetting(eGetSave.eSave, Me, False, False, True, False, False, False, False, False)          'フォーム状態
        GetSaveSettingHistory(eGetSave.eSave)                                                                   '履歴
    End Sub
    '**********************************************************************
    '   機能 : フォームロード
    '   入力 : 
    '   備考 : 前回のフォーム状態の取得を行う
    '**********************************************************************
    Private Sub frmLayoyt_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        'フォームのサイズを設定する
        Me.Width = mFORM_W
        Me.Height = mFORM_H
        '前回終了時の設定を反映
        pGetSaveFormSetting(eGetSave.eGet, Me, False, False, True, False, False, False, False, False)          'フォーム状態
        ' Both message labels start hidden; pShowMessageLabel shows lblMessage while settings are
        ' loaded, saved or applied.
        lblMessage.Visible = False
        lblMessageStatus.Visible = False
        '********************************************
        '   キー操作有効化
        '********************************************
        Me.KeyPreview = True            'キー操作を有効にする
        ' Dropping works together with the DragEnter and DragDrop handlers further down, which
        ' accept only one jpg file.
        txtFileLogo.AllowDrop = True    'ロゴファイルのドロップを有効にする
        ' The history panel is placed over the form's top-left corner and starts hidden;
        ' cmdHisOpen toggles it and cmdHisClose hides it.
        panHis.Left = 7
        panHis.Top = 6
        panHis.Visible = False
        ' The combos are filled here, before Shown runs SetSetting, so stored labels and the
        ' three-digit logo percentage find matching items when they are put back.
        SetComboBox()                   'コンボボックスの設定
        ' The margin boxes start in the tab order; the GotFocus handlers switch this later, but
        ' only once mbolShown is set.
        txtTop.TabStop = True           '上下左右のタブオーダーを有効に
        txtLow.TabStop = True
        txtLeft.TabStop = True
        txtRight.TabStop = True
    End Sub
    '**********************************************************************
    '   機能 : 表示後の処理
    '   入力 : 
    '   備考 : フォーム表示後に、起動中表示
    '**********************************************************************
    Private Sub frmLayoyt_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' The flag limits loading to the first Shown call and also arms the GotFocus handlers,
        ' which do nothing while it is False.
        If mbolShown = True Then GoTo EndSub    '再表示時は設定を読み込まない
        mbolShown = True                        '再表示を禁止
        ' Buttons are disabled and the busy label shown while settings load; the EndSub block
        ' reverses both and also turns redraw back on.
        pEnabledCommandBoutton(Me, False, False, True)                     'コマンドボタン使用禁止
        pShowMessageLabel(Me, lblMessage, True, "保存中です...", 3)     'メッセージ表示
        '******************************************
        '   編集対象変数
        '******************************************
        Dim infPs As pinfSettingLayout = Nothing                                    '書式設定の設定
        Dim strFileLogo As String = ""                                       'ロゴファイル
        '******************************************
        '設定情報を取得する
        '******************************************
        Application.DoEvents()                                                  '画面の応答確保
        ' Redraw stays off while every control is filled and is restored at EndSub.
        pControlRedrawOff(Me)                                                  'コントロールの再描画を抑制する
        ' When no stored layout exists SetSetting applies the defaults 2.0, 1.5, 0.5 and 0.5 to
        ' top, bottom, right and left and leaves the combos as SetComboBox set them; otherwise
        ' every control is filled from the stored record.
        pRetVal = pGetSaveSettingLayout(eGetSave.eGet, infPs)                   '書式設定取得
        If pRetVal = eRetCode.failed Then                                       '設定がないときは、規定値を設定
            SetSetting(infPs, True)                                                 '設定の反映
        Else
            SetSetting(infPs, False)                                                '設定の反映
        End If
        ' A failed read leaves the logo box empty rather than showing whatever strFileLogo holds.
        pRetVal = pGetSaveSettingFileLogo(eGetSave.eGet, strFileLogo)        '会社ロゴファイル取得
        If pRetVal = eRetCode.failed Then
            txtFileLogo.Text = ""
        Else
            txtFileLogo.Text = strFileLogo
        End If
        ' History is read with mbolReadHis set, so filling lstHis does not overwrite the slot
        ' combos that were just loaded.
        GetSaveSettingHistory(eGetSave.eGet)                                    '履歴の設定
EndSub:
        'EndSub: 起動中表示を使用禁止,画面使用可 , コントロールの再描画を可能に
        pEnabledCommandBoutton(Me, True, False, True)                     'コマンドボタン使用可能
        pShowMessageLabel(Me, lblMessage, False, "保存中です...", 3)     'メッセージ表示
        pControlRedrawOn(Me)                                            'コントロールの再描画を可能に
    End Sub
    '********************************************
    '   キー操作イベント
    '********************************************
    '   Form_keyDown
    '   入力   : sender , e:ｷｰ
    '   出力   : 無し
    '   機能   : 変換キーに対応
    '   備考   : Shift が押されているときは、前のコントロール設定
    '********************************************
    Private Sub frmLayout_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview, set in Load, lets the form see Enter before the focused control does.
        Dim bolSelect As Boolean = False
        If e.KeyCode = Keys.Enter Then                      'Enterキーをタブキーに変換
            ' Shift+Enter gives False and moves backward; plain Enter moves forward. The three
            ' True arguments restrict the move to tab stops, include nested controls and wrap from
            ' the last control to the first.
            bolSelect = Not (e.Modifiers = Keys.Shift)
            Me.SelectNextControl(Me.ActiveControl, bolSelect, True, True, True)
            ' Marking the key handled keeps the focused control from also acting on Enter.
            e.Handled = True                                                       'この引数をTrueにしておきます
        End If
    End Sub
    '**********************************************************************
    '   機能 : 閉じるボタン
    '   入力 : 
    '   備考 : 
    '**********************************************************************
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' Closing raises FormClosing, which saves form state and the history list.
        Me.Close()                                          '画面を閉じる
    End Sub
    '**********************************************************************
    '   機能 : 保存ボタン押下
    '   入力 : 
    '   備考 : 押下すると、設定する
    '**********************************************************************
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Every path through this handler reaches EndSub, where mbolEvents is cleared again, so
        ' the guard cannot stay set after a failed check.
        If mbolEvents = True Then Exit Sub                              'イベント中は実行しない
        mbolEvents = True                                               'イベント制御中に
        '********************************************
        '書式を確認する   : infPs作成      : 失敗したときは、終了
        '設定を変更する   :
        '   変更発生時    : 設定保存
        '********************************************
        Dim infPs As pinfSettingLayout = Nothing                        '書式設定の設定
        '********************************************
        '書式を確認する   : infPs作成
        '********************************************
        pRetVal = ChkForm(infPs, True, True)
        ' ChkForm has already shown its own message on failure, so the handler only restores the
        ' controls. Both flags True: margins and slots are validated and both kinds of difference
        ' count as a change.
        If pRetVal = eRetCode.failed Then GoTo EndSub               '失敗したときは、終了
        pEnabledCommandBoutton(Me, False, False, True)                     'コマンドボタン使用禁止
        pShowMessageLabel(Me, lblMessage, True, "保存中です...", 3)     'メッセージ表示
        ' The layout record is written only when ChkForm found a difference from the stored one;
        ' the empty Then branch means there is nothing new to store.
        If infPs.bolChange = False Then
        Else
            '*********************************************
            '   設定の保存
            '**********************************************
            pGetSaveSettingLayout(eGetSave.eSave, infPs)              '設定保存
        End If
        ' The logo path is saved on every successful check because ChkForm's change test does not
        ' compare it, so a new path alone would otherwise never be stored.
        pGetSaveSettingFileLogo(eGetSave.eSave, infPs.strFileLogo)           'ロゴファイル名保存
' A failed check jumps here as well, so the enable call runs even though the buttons were never
' disabled on that path.
EndSub:
        'EndSub: 起動中表示を使用禁止,画面使用可
        pEnabledCommandBoutton(Me, True, False, True)                     'コマンドボタン使用可能
        pShowMessageLabel(Me, lblMessage, False, "保存中です...", 3)     'メッセージ表示
        mbolEvents = False          'イベント制御終了
    End Sub
    '**********************************************************************
    '   機能 : 全適用ボタン押下
    '   入力 : 
    '   備考 : 押下すると、設定と適用をする
    '**********************************************************************
    Private Sub cmdApplyAll_Click(sender As Object, e As EventArgs) Handles cmdApplyAll.Click
        ' Same guard as the other buttons; this handler validates everything, saves when changed,
        ' then applies margins and header and footer content.
        If mbolEvents = True Then Exit Sub                              'イベント中は実行しない
        mbolEvents = True                                               'イベント制御中に
        '********************************************
        '書式を確認する   : infPs作成      : 失敗したときは、終了
        '設定を変更する   :
        '   変更発生時    : 設定保存
        '********************************************
        Dim infPs As pinfSettingLayout = Nothing                        '書式設定の設定
        '********************************************
        '書式を確認する   : infPs作成
        '********************************************
        pRetVal = ChkForm(infPs, True, True)
        ' Both flags True, exactly as in cmdSave.
        If pRetVal = eRetCode.failed Then GoTo EndSub               '失敗したときは、終了
        pEnabledCommandBoutton(Me, False, False, True)                     'コマンドボタン使用禁止
        ' Unlike cmdSave, the busy label appears only when there is something to save.
        If infPs.bolChange = False Then
        Else
            pShowMessageLabel(Me, lblMessage, True, "保存中です...", 3)     'メッセージ表示
            '*********************************************
            '   設定の保存
            '**********************************************
            pGetSaveSettingLayout(eGetSave.eSave, infPs)              '設定保存
        End If
        pGetSaveSettingFileLogo(eGetSave.eSave, infPs.strFileLogo)           'ロゴファイル名保存
        '*********************************************
        '   書式設定適用
        '*********************************************
        pShowMessageLabel(Me, lblMessage, True, "設定中です...", 3)
        ' Both Word calls act on whichever document is active now and swallow their own errors, so
        ' with no open document the settings are still saved but nothing is applied.
        WordSetMarginDocument(infPs)
        ' No slot number is passed, so all six slots are drawn.
        WordSetHeaderFooter(infPs)
EndSub:
        'EndSub: 起動中表示を使用禁止,画面使用可
        pEnabledCommandBoutton(Me, True, False, True)                     'コマンドボタン使用可能
        pShowMessageLabel(Me, lblMessage, False, "保存中です...", 3)     'メッセージ表示
        mbolEvents = False          'イベント制御終了
    End Sub
    '**********************************************************************
    '   機能 : 適用ボタン押下
    '   入力 : 
    '   備考 : 押下すると、設定と適用をする
    '**********************************************************************
    Private Sub cmdApply_Click(sender As Object, e As EventArgs) Handles cmdApply.Click
        If mbolEvents = True Then Exit Sub                              'イベント中は実行しない
        mbolEvents = True                                               'イベント制御中に
        '********************************************
        '書式を確認する   : infPs作成      : 失敗したときは、終了
        '設定を変更する   :
        '   変更発生時    : 設定保存
        '********************************************
        Dim infPs As pinfSettingLayout = Nothing                        '書式設定の設定
        '********************************************
        '書式を確認する   : infPs作成
        '********************************************
        pRetVal = ChkForm(infPs, True, False)
        ' bolHeaderFooter is False here, so only the margins are range-checked and slot
        ' differences do not count as a change, though page format and logo percentage still do.
        If pRetVal = eRetCode.failed Then GoTo EndSub               '失敗したときは、終了
        pEnabledCommandBoutton(Me, False, False, True)                     'コマンドボタン使用禁止
        If infPs.bolChange = False Then
        Else
            pShowMessageLabel(Me, lblMessage, True, "保存中です...", 3)     'メッセージ表示
            '*********************************************
            '   設定の保存
            '**********************************************
            pGetSaveSettingLayout(eGetSave.eSave, infPs)              '設定保存
        End If
        pGetSaveSettingFileLogo(eGetSave.eSave, infPs.strFileLogo)           'ロゴファイル名保存
        '*********************************************
        '   書式設定適用
        '*********************************************
        pShowMessageLabel(Me, lblMessage, True, "設定中です...", 3)
        ' Only margins are applied; existing header and footer content is left in place.
        WordSetMarginDocument(infPs)
EndSub:
        'EndSub: 起動中表示を使用禁止,画面使用可
        pEnabledCommandBoutton(Me, True, False, True)                     'コマンドボタン使用可能
        pShowMessageLabel(Me, lblMessage, False, "保存中です...", 3)     'メッセージ表示
        mbolEvents = False          'イベント制御終了
    End Sub
    '**********************************************************************
    '   機能 : 文字適用ボタン押下
    '   入力 :
    '   備考 : 押下すると、設定と適用をする
    '**********************************************************************
    Private Sub cmdSet_Click(sender As Object, e As EventArgs) Handles cmdSetString.Click
        If mbolEvents = True Then Exit Sub                              'イベント中は実行しない
        mbolEvents = True                                               'イベント制御中に
        '********************************************
        '書式を確認する   : infPs作成      : 失敗したときは、終了
        '設定を変更する   :
        '   変更発生時    : 設定保存
        '********************************************
        Dim infPs As pinfSettingLayout = Nothing                        '書式設定の設定
        '********************************************
        '書式を確認する   : infPs作成
        '********************************************
        pRetVal = ChkForm(infPs, False, True)
        ' bolChkSpace False skips the margin range checks and the margin comparison, so this
        ' button works even while the margin boxes hold values the other buttons would refuse.
        If pRetVal = eRetCode.failed Then GoTo EndSub               '失敗したときは、終了
        pEnabledCommandBoutton(Me, False, False, True)                     'コマンドボタン使用禁止
        If infPs.bolChange = False Then
        Else
            pShowMessageLabel(Me, lblMessage, True, "保存中です...", 3)     'メッセージ表示
            '*********************************************
            '   設定の保存
            '**********************************************
            pGetSaveSettingLayout(eGetSave.eSave, infPs)              '設定保存
        End If
        pGetSaveSettingFileLogo(eGetSave.eSave, infPs.strFileLogo)           'ロゴファイル名保存
        '*********************************************
        '   書式設定適用
        '*********************************************
        pShowMessageLabel(Me, lblMessage, True, "設定中です...", 3)
        ' Only header and footer content is redrawn; positions use the distances already set in
        ' the document's PageSetup.
        WordSetHeaderFooter(infPs)
EndSub:
        'EndSub: 起動中表示を使用禁止,画面使用可
        pEnabledCommandBoutton(Me, True, False, True)                     'コマンドボタン使用可能
        pShowMessageLabel(Me, lblMessage, False, "保存中です...", 3)     'メッセージ表示
        mbolEvents = False          'イベント制御終了
    End Sub
    '**********************************************************************
    '   機能 : 文字保存ボタン押下
    '   入力 :
    '   備考 : 押下すると、設定を保存する
    '**********************************************************************
    Private Sub cmdSaveString_Click(sender As Object, e As EventArgs) Handles cmdSaveString.Click
        If mbolEvents = True Then Exit Sub                              'イベント中は実行しない
        mbolEvents = True                                               'イベント制御中に
        '********************************************
        '書式を確認する   : infPs作成      : 失敗したときは、終了
        '設定を変更する   :
        '   変更発生時    : 設定保存
        '********************************************
        Dim infPs As pinfSettingLayout = Nothing                        '書式設定の設定
        '********************************************
        '書式を確認する   : infPs作成
        '********************************************
        pRetVal = ChkForm(infPs, True, True)
        ' Validates exactly as cmdSave does; this handler stores the settings without touching the
        ' document.
        If pRetVal = eRetCode.failed Then GoTo EndSub               '失敗したときは、終了
        pEnabledCommandBoutton(Me, False, False, True)                     'コマンドボタン使用禁止
        If infPs.bolChange = False Then
        Else
            pShowMessageLabel(Me, lblMessage, True, "保存中です...", 3)     'メッセージ表示
            '*********************************************
            '   設定の保存
            '**********************************************
            pGetSaveSettingLayout(eGetSave.eSave, infPs)              '設定保存
        End If
        ' As in the other handlers, the logo path is stored on every successful check.
        pGetSaveSettingFileLogo(eGetSave.eSave, infPs.strFileLogo)           'ロゴファイル名保存
EndSub:
        'EndSub: 起動中表示を使用禁止,画面使用可
        pEnabledCommandBoutton(Me, True, False, True)                     'コマンドボタン使用可能
        pShowMessageLabel(Me, lblMessage, False, "保存中です...", 3)     'メッセージ表示
        mbolEvents = False          'イベント制御終了
    End Sub
    '**********************************************************************
    '   機能 : 履歴を閉じる
    '   入力 : 
    '   備考 : 
    '**********************************************************************
    Private Sub cmdHisClose_Click(sender As Object, e As EventArgs) Handles cmdHisClose.Click
        ' Only the panel is hidden; the list keeps its rows.
        panHis.Visible = False                      '画面を閉じる
    End Sub
    '**********************************************************************
    '   機能 : 履歴全削除[cmdHisDeleteAll]
    '   入力 : 
    '   備考 : 
    '**********************************************************************
    Private Sub cmdHisDeleteAll_Click(sender As Object, e As EventArgs) Handles cmdHisDeleteAll.Click
        Dim strMsg As String = ""           'メッセージ
        strMsg = "履歴を全て削除します."
        Dim mrtResult As MsgBoxResult = MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If mrtResult = MsgBoxResult.No Then GoTo EndSub  ' 「いいえ」ボタンが押されたとき
        ' Only the list is cleared; the history file is rewritten from the list when the form
        ' closes.
        lstHis.Items.Clear()                            '全削除
EndSub:
        lstHis.Focus()                                  'フォーカス
    End Sub
    '**********************************************************************
    '   機能 : 履歴を１つ削除
    '   入力 : 
    '   備考 : 
    '**********************************************************************
    Private Sub cmdHisDeleteOne_Click(sender As Object, e As EventArgs) Handles cmdHisDeleteOne.Click
        Dim strMsg As String = ""           'メッセージ
        Dim intNo As Integer = -1           '現在位置
        ' With no rows or no selection there is nothing to delete; both paths still return focus
        ' to the list.
        If lstHis.Items.Count = 0 Then GoTo EndSub
        If lstHis.SelectedIndex = -1 Then GoTo EndSub
        strMsg = "履歴を削除します."
        Dim mrtResult As MsgBoxResult = MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If mrtResult = MsgBoxResult.No Then GoTo EndSub  ' 「いいえ」ボタンが押されたとき
        Try
            intNo = lstHis.SelectedIndex
            ' Any error from RemoveAt is swallowed, leaving the list as it was and still returning
            ' focus.
            lstHis.Items.RemoveAt(intNo)
        Catch ex As Exception
        End Try
EndSub:
        lstHis.Focus()                                  'フォーカス
    End Sub
    '**********************************************************************
    '   機能 : 履歴からのセット
    '   入力 : 
    '   備考 : 
    '**********************************************************************
    Private Sub cmdHisSet_Click(sender As Object, e As EventArgs) Handles cmdHisSet.Click
        ' The row text is split on tabs into the six slot labels, in the header-left to
        ' footer-right order ChkForm wrote them.
        If lstHis.Items.Count = 0 Then GoTo EndSub
        If lstHis.SelectedIndex = -1 Then Exit Sub
        Dim strMas() As String = lstHis.Text.Split(vbTab)
        ' A row with fewer than six fields throws at the first missing index, which the Catch
        ' swallows; for example a row of four fields sets header left through footer left and
        ' leaves footer centre and right as they were.
        Try
            cmbTopL.Text = strMas(0)
            cmbTopC.Text = strMas(1)
            cmbTopR.Text = strMas(2)
            cmbLowL.Text = strMas(3)
            cmbLowC.Text = strMas(4)
            cmbLowR.Text = strMas(5)
        Catch ex As Exception
        End Try
EndSub:
    End Sub
    '**********************************************************************
    '   機能 : 履歴の表示
    '   入力 : 
    '   備考 : 
    '**********************************************************************
    Private Sub cmdHisOpen_Click(sender As Object, e As EventArgs) Handles cmdHisOpen.Click
        ' Toggles the panel and moves focus to the list so arrow keys select rows at once.
        panHis.Visible = Not (panHis.Visible)                       '表示を切り替える
        lstHis.Focus()                                              'フォーカス
    End Sub
    '**********************************************************************
    '   機能 : 履歴位置移動
    '   入力 : 
    '   備考 : 選択した履歴を設定する
    '**********************************************************************
    Private Sub lstHis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstHis.SelectedIndexChanged
        ' Selecting a row copies it into the slot combos immediately, without pressing cmdHisSet,
        ' except while GetSaveSettingHistory is filling the list.
        If mbolReadHis = True Then Exit Sub
        If lstHis.Items.Count = 0 Then GoTo EndSub
        If lstHis.SelectedIndex = -1 Then Exit Sub
        ' Split and assignment match cmdHisSet, including the swallowed error for short rows.
        Dim strMas() As String = lstHis.Text.Split(vbTab)
        Try
            cmbTopL.Text = strMas(0)
            cmbTopC.Text = strMas(1)
            cmbTopR.Text = strMas(2)
            cmbLowL.Text = strMas(3)
            cmbLowC.Text = strMas(4)
            cmbLowR.Text = strMas(5)
        Catch ex As Exception
        End Try
EndSub:
    End Sub
    '**********************************************************************
    '   機能 : フォルダを開く
    '   入力 : 
    '   備考 : 
    '**********************************************************************
    Private Sub lblFileLogo_DoubleClick(sender As Object, e As EventArgs) Handles lblFileLogo.DoubleClick
        ' pChk_File decides between opening the folder derived from the logo path and falling back
        ' to the root of drive C.
        Dim strCheckFile As String = pIn2String(txtFileLogo.Text.Trim, False, "", False)
        pRetVal = pChk_File(strCheckFile)                                           'ファイルの存在を確認する
        If pRetVal = eRetCode.failed Then
            pOpenExplorer("C:\")
        Else
            pOpenExplorer(pGetFilePathName2PathNameNet(strCheckFile))
        End If
    End Sub
    '**********************************************************************
    '   機能 : ヘッダーの消去
    '   入力 : 
    '   備考 : 
    '**********************************************************************
    Private Sub lblTop_DoubleClick(sender As Object, e As EventArgs) Handles lblTop.DoubleClick
        ' Double-clicking the header label clears its three slots to the no-setting label, which
        ' GetSelectString turns into empty text so nothing is drawn there.
        cmbTopL.Text = mMSG_NON                             '<設定なし>をセットする
        cmbTopC.Text = mMSG_NON                             '<設定なし>をセットする
        cmbTopR.Text = mMSG_NON                             '<設定なし>をセットする
        cmbTopL.Focus()                                     'フォーカス
    End Sub
    '**********************************************************************
    '   機能 : フッターの消去
    '   入力 : 
    '   備考 : 
    '**********************************************************************
    Private Sub lbLow_DoubleClick(sender As Object, e As EventArgs) Handles lbLow.DoubleClick
        ' Same as the header label, for the three footer slots.
        cmbLowL.Text = mMSG_NON                             '<設定なし>をセットする
        cmbLowC.Text = mMSG_NON                             '<設定なし>をセットする
        cmbLowR.Text = mMSG_NON                             '<設定なし>をセットする
        cmbLowL.Focus()                                     'フォーカス
    End Sub
    Private Sub lblTopL_DoubleClick(sender As Object, e As EventArgs) Handles lblTopL.DoubleClick
        ' Each per-slot label clears only its own combo and focuses it.
        cmbTopL.Text = mMSG_NON                             '<設定なし>をセットする
        cmbTopL.Focus()                                     'フォーカス
    End Sub
    Private Sub lblTopC_DoubleClick(sender As Object, e As EventArgs) Handles lblTopC.DoubleClick
        cmbTopC.Text = mMSG_NON                             '<設定なし>をセットする
        cmbTopC.Focus()                                     'フォーカス
    End Sub
    Private Sub lblTopR_DoubleClick(sender As Object, e As EventArgs) Handles lblTopR.DoubleClick
        cmbTopR.Text = mMSG_NON                             '<設定なし>をセットする
        cmbTopR.Focus()                                     'フォーカス
    End Sub
    Private Sub lblLowL_DoubleClick(sender As Object, e As EventArgs) Handles lblLowL.DoubleClick
        cmbLowL.Text = mMSG_NON                             '<設定なし>をセットする
        cmbLowL.Focus()                                     'フォーカス
    End Sub
    Private Sub lblLowC_DoubleClick(sender As Object, e As EventArgs) Handles lblLowC.DoubleClick
        cmbLowC.Text = mMSG_NON                             '<設定なし>をセットする
        cmbLowC.Focus()                                     'フォーカス
    End Sub
    Private Sub lblLowR_DoubleClick(sender As Object, e As EventArgs) Handles lblLowR.DoubleClick
        cmbLowR.Text = mMSG_NON                             '<設定なし>をセットする
        cmbLowR.Focus()                                     'フォーカス
    End Sub
    '**********************************************************************
    '   機能 : ファイルドロップ
    '   入力 :
    '   備考 : ロゴファイル(jpg)を設定する
    '**********************************************************************
    Private Sub txtFileLogo_DragDrop(sender As Object, e As DragEventArgs) Handles txtFileLogo.DragDrop
        Dim strErrorMsg As String = ""
        Dim fileAttr As IO.FileAttributes = IO.File.GetAttributes("C:\")
        Dim strMasFile() As String = Nothing        'ファイル名
        Dim strExtend As String = ""
        ' FileDrop data is an array of paths; DragEnter accepts the drag only when that format is
        ' present.
        strMasFile = CType(e.Data.GetData(DataFormats.FileDrop), String())
        Application.DoEvents()                                                                          '画面の反応返し
        ' More than one path is refused outright; a single path is then checked for being a folder
        ' and for its extension.
        If strMasFile.Length > 1 Then                                           '複数の時
            strErrorMsg = "複数は設定できません."
        Else
            'フォルダか確認する
            fileAttr = IO.File.GetAttributes(strMasFile(0))
            ' The Directory bit is tested with a mask because GetAttributes can return several
            ' flags combined.
            If (fileAttr And IO.FileAttributes.Directory) = IO.FileAttributes.Directory Then
                strErrorMsg = "フォルダは追加できませんでした."
            Else
                ' The extension is lower-cased before comparing, so a file whose extension is JPG
                ' in upper case is accepted like jpg.
                strExtend = pGetFileName2ExtendNameNet(strMasFile(0)).ToLower           '拡張子を取得する
                If strExtend <> "jpg" Then                                              '拡張子を確認する
                    strErrorMsg = "拡張子 jpg 以外は追加できません."
                Else
                    txtFileLogo.Text = strMasFile(0)
                End If
            End If
        End If
        ' Only a refused drop shows a message; an accepted path replaces the box text without one.
        If strErrorMsg.Length > 0 Then
            MessageBox.Show(Me, strErrorMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)           '終了メッセージ
        End If
        Application.DoEvents()                                                                          '画面の反応返し
        txtFileLogo.Focus()
    End Sub
    '**********************************************************************
    '   機能 : ロゴファイルをドラッグして入れる
    '   入力 :
    '   備考 : 
    '**********************************************************************
    Private Sub txtFileLogo_DragEnter(sender As Object, e As DragEventArgs) Handles txtFileLogo.DragEnter
        ' Only dropped files are accepted, as Copy; the type checks happen on drop.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy Else e.Effect = DragDropEffects.None
    End Sub
    '**********************************************************************
    '   機能 : テキストボックス[KeyPress]
    '   入力 :
    '   備考 : Enter , Esc キーを無効にする
    '**********************************************************************
    Private Sub TextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLeft.KeyPress, txtRight.KeyPress, txtLow.KeyPress, txtTop.KeyPress
        ' Enter and Escape characters are swallowed in the margin boxes; moving on with Enter is
        ' done by the form's KeyDown handler.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) OrElse e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub
    '**********************************************************************
    '   機能 : コンボボックス[GOT Focus]
    '   入力 :
    '   備考 : 
    '**********************************************************************
    Private Sub ComboBox_GotFocus(sender As Object, e As EventArgs) Handles cmbTopL.GotFocus, cmbLowL.GotFocus, cmbTopR.GotFocus, cmbLowR.GotFocus, cmbPageFormat.GotFocus
        ' Ignored until Shown has finished loading, so focus changes during startup keep the
        ' margin boxes in the tab order set by Load.
        If Not (mbolShown) Then Exit Sub                                    '起動時は動作しない
        If mstrCurrControl = mMSG_COMBO_BOX Then Exit Sub                   '同じときは、動作しない
        mstrCurrControl = mMSG_COMBO_BOX
        ' While a combo has focus the four margin boxes leave the tab order, so Tab and Enter step
        ' among the combos and other tab stops only.
        txtTop.TabStop = False          '上下左右のタブオーダーを無効に
        txtLow.TabStop = False
        txtLeft.TabStop = False
        txtRight.TabStop = False
    End Sub
    '**********************************************************************
    '   機能 : テキストボックス[GOT Focus]
    '   入力 :
    '   備考 : 
    '**********************************************************************
    Private Sub TextBox_GotFocus(sender As Object, e As EventArgs) Handles txtLeft.GotFocus, txtRight.GotFocus, txtLow.GotFocus, txtTop.GotFocus
        ' Ignored during startup, like the combo handler.
        If Not (mbolShown) Then Exit Sub                                    '起動時は動作しない
        If mstrCurrControl = mMSG_TEXT_BOX Then Exit Sub                    '同じときは、動作しない
        mstrCurrControl = mMSG_TEXT_BOX
        ' Focus back in a margin box restores all four to the tab order.
        txtTop.TabStop = True           '上下左右のタブオーダーを有効に
        txtLow.TabStop = True
        txtLeft.TabStop = True
        txtRight.TabStop = True
    End Sub
    '**********************************************************************
    '   機能 : 設定
    '   入力 : infPs
    '   備考 : 設定を画面へ反映する
    '**********************************************************************
    Private Sub SetSetting(infPs As pinfSettingLayout, bolDefault As Boolean)
        ' bolDefault is True when no stored layout exists; then only the margin boxes are filled
        ' and the combos keep what SetComboBox gave them.
        If bolDefault = True Then
            txtTop.Text = "2.0"             '上
            txtLow.Text = "1.5"             '下
            txtRight.Text = "0.5"           '右
            txtLeft.Text = "0.5"            '左
        Else
            ' A conversion failure stops filling at that control and leaves the remaining controls
            ' unchanged.
            Try
                ' Single values use ToString, so a stored 2 appears as "2" rather than the "2.0"
                ' written by the default branch.
                txtTop.Text = infPs.sgnTop.ToString                 '上
                txtLow.Text = infPs.sgnUnder.ToString               '下
                txtRight.Text = infPs.sgnRight.ToString             '右
                txtLeft.Text = infPs.sgnLeft.ToString               '左
                cmbTopL.Text = infPs.strTopL
                cmbTopC.Text = infPs.strTopC
                cmbTopR.Text = infPs.strTopR
                cmbLowL.Text = infPs.strLowL
                cmbLowC.Text = infPs.strLowC
                cmbLowR.Text = infPs.strLowR
                cmbPageFormat.Text = infPs.strPageFormat
                ' The percentage is padded to three digits so it matches the combo items; 50
                ' becomes "050" and 100 stays "100".
                cmbLogoPar.Text = infPs.intLogoPar.ToString("000")
            Catch ex As Exception

            End Try
        End If
    End Sub
    '**********************************************************************
    '   機能 : フォームチェック
    '   入力 : inf
    '   備考 : 各コントロールのデータを infPs へ設定する
    '**********************************************************************
    Private Function ChkForm(ByRef rInp As pinfSettingLayout, bolChkSpace As Boolean, bolHeaderFooter As Boolean) As eRetCode
        ' Builds rInp from the controls, validates it according to the two flags, sets bolChange
        ' by comparing with the stored layout, and on success adds the slot combination to the
        ' history list; otherwise it shows one message and returns failed.
        ChkForm = eRetCode.ok
        '*********************************************
        '   変数定義
        '*********************************************
        Dim strErrorMsg As String = ""
        ' Receives the stored layout for the change test; when nothing is stored, the comparison
        ' runs against this record as initialised.
        Dim infPsOld As pinfSettingLayout = Nothing
        ' Margins must be above 0 and at most 5 in the entered units; for example top 0 fails the
        ' lower test and top 5.5 fails the upper one.
        Dim intSpaceMax As Integer = 5                '余白最大値
        Dim strHistory As String = ""
        Dim intCountLogo As Integer = 0               '会社ロゴの数
        Dim intHeaderPageNo As Integer = 0            'ヘッダーのページ番号の数
        Dim intHeaderFileName As Integer = 0          'ヘッダーのファイル名の数
        Dim intFooterPageNo As Integer = 0            'フッターのページ番号の数
        Dim intFooterFileName As Integer = 0          'フッターのファイル名の数
        '*********************************************
        '   寸法を取得する
        '*********************************************
        pRetVal = pGetSaveSettingLayout(eGetSave.eGet, infPsOld)                '書式設定取得
        '*********************************************
        '   項目をセットする
        '*********************************************
        rInp.sgnTop = pIn2Number(txtTop.Text)               '上
        rInp.sgnUnder = pIn2Number(txtLow.Text)             '下
        rInp.sgnRight = pIn2Number(txtRight.Text)           '右
        rInp.sgnLeft = pIn2Number(txtLeft.Text)             '左
        ' bolChange starts False and is set True below only when a compared field differs.
        rInp.bolChange = False                              '変更なし
        rInp.strTopL = pIn2String(cmbTopL.Text, False, "", False)
        rInp.strTopC = pIn2String(cmbTopC.Text, False, "", False)
        rInp.strTopR = pIn2String(cmbTopR.Text, False, "", False)
        rInp.strLowL = pIn2String(cmbLowL.Text, False, "", False)
        rInp.strLowC = pIn2String(cmbLowC.Text, False, "", False)
        rInp.strLowR = pIn2String(cmbLowR.Text, False, "", False)
        rInp.strPageFormat = pIn2String(cmbPageFormat.Text, False, "", False)
        rInp.strFileLogo = pIn2String(txtFileLogo.Text.Trim, False, "", False)
        ' The percentage text is converted to a whole number, so "050" gives 50 and
        ' WordSetHeaderFooter later divides it by 100.
        rInp.intLogoPar = CInt(pIn2Number(cmbLogoPar.Text.Trim))
        '*********************************************
        '   異常処理開始Try
        '*********************************************
        Try
            '*********************************************
            '   上下左右の書式エラーを確認する
            '*********************************************
            If bolChkSpace = True Then
                ' The ElseIf chain reports only the first problem and tests all lower limits
                ' before any upper limit; with top 0 and left 9, only the top is reported.
                If rInp.sgnTop <= 0 Then
                    strErrorMsg = "上余白が、0 になっています."
                ElseIf rInp.sgnUnder <= 0 Then
                    strErrorMsg = "下余白が、0 になっています."
                ElseIf rInp.sgnRight <= 0 Then
                    strErrorMsg = "右余白が、0 になっています."
                ElseIf rInp.sgnLeft <= 0 Then
                    strErrorMsg = "左余白が、0 になっています."
                ElseIf rInp.sgnTop > intSpaceMax Then
                    strErrorMsg = "上余白が、" & intSpaceMax.ToString & "以下にしてください."
                ElseIf rInp.sgnUnder > intSpaceMax Then
                    strErrorMsg = "下余白が、" & intSpaceMax.ToString & "以下にしてください."
                ElseIf rInp.sgnRight > intSpaceMax Then
                    strErrorMsg = "右余白が、" & intSpaceMax.ToString & "以下にしてください."
                ElseIf rInp.sgnLeft > intSpaceMax Then
                    strErrorMsg = "左余白が、" & intSpaceMax.ToString & "以下にしてください."
                End If
            End If
            ' Each slot is classified as page number, file name or logo. Header and footer keep
            ' separate counts for the first two, while logos are counted over all six slots.
            If bolHeaderFooter = True Then
                'ヘッダー
                If rInp.strTopL = mMSG_PAGENO Then
                    intHeaderPageNo = intHeaderPageNo + 1
                ElseIf rInp.strTopL = mMSG_FILE_NAME Then
                    intHeaderFileName = intHeaderFileName + 1
                ElseIf rInp.strTopL = mMSG_COMPANY_LOGO Then
                    intCountLogo = intCountLogo + 1
                End If
                If rInp.strTopC = mMSG_PAGENO Then
                    intHeaderPageNo = intHeaderPageNo + 1
                ElseIf rInp.strTopC = mMSG_FILE_NAME Then
                    intHeaderFileName = intHeaderFileName + 1
                ElseIf rInp.strTopC = mMSG_COMPANY_LOGO Then
                    intCountLogo = intCountLogo + 1
                End If
                If rInp.strTopR = mMSG_PAGENO Then
                    intHeaderPageNo = intHeaderPageNo + 1
                ElseIf rInp.strTopR = mMSG_FILE_NAME Then
                    intHeaderFileName = intHeaderFileName + 1
                ElseIf rInp.strTopR = mMSG_COMPANY_LOGO Then
                    intCountLogo = intCountLogo + 1
                End If
                'フッター
                If rInp.strLowL = mMSG_PAGENO Then
                    intFooterPageNo = intFooterPageNo + 1
                ElseIf rInp.strLowL = mMSG_FILE_NAME Then
                    intFooterFileName = intFooterFileName + 1
                ElseIf rInp.strLowL = mMSG_COMPANY_LOGO Then
                    intCountLogo = intCountLogo + 1
                End If
                If rInp.strLowC = mMSG_PAGENO Then
                    intFooterPageNo = intFooterPageNo + 1
                ElseIf rInp.strLowC = mMSG_FILE_NAME Then
                    intFooterFileName = intFooterFileName + 1
                ElseIf rInp.strLowC = mMSG_COMPANY_LOGO Then
                    intCountLogo = intCountLogo + 1
                End If
                If rInp.strLowR = mMSG_PAGENO Then
                    intFooterPageNo = intFooterPageNo + 1
                ElseIf rInp.strLowR = mMSG_FILE_NAME Then
                    intFooterFileName = intFooterFileName + 1
                ElseIf rInp.strLowR = mMSG_COMPANY_LOGO Then
                    intCountLogo = intCountLogo + 1
                End If
                'ヘッダーのチェック
                If intHeaderPageNo > 1 Then
                    ' At most one message results: header checks first, then footer, then the logo
                    ' count, then the logo file. A header holding both a page number and a file
                    ' name is refused, e.g. page number at header left with file name at header
                    ' right.
                    strErrorMsg = "ヘッダーに[ " & mMSG_PAGENO.Replace(vbCrLf, "") & " ]が複数設定されています."
                ElseIf intHeaderFileName > 1 Then
                    strErrorMsg = "ヘッダーに[ " & mMSG_FILE_NAME.Replace(vbCrLf, "") & " ]が複数設定されています."
                ElseIf intHeaderPageNo >= 1 And intHeaderFileName >= 1 Then
                    strErrorMsg = "ヘッダーに[ " & mMSG_PAGENO.Replace(vbCrLf, "") & " ]"
                    strErrorMsg = strErrorMsg & vbCrLf & "と[ " & mMSG_FILE_NAME.Replace(vbCrLf, "") & " ]が設定されています."
                    'フッターのチェック
                ElseIf intFooterPageNo > 1 Then
                    strErrorMsg = "フッターに[ " & mMSG_PAGENO.Replace(vbCrLf, "") & " ]が複数設定されています."
                ElseIf intFooterFileName > 1 Then
                    strErrorMsg = "フッターに[ " & mMSG_FILE_NAME.Replace(vbCrLf, "") & " ]が複数設定されています."
                ElseIf intFooterPageNo >= 1 And intFooterFileName >= 1 Then
                    strErrorMsg = "フッターに[ " & mMSG_PAGENO.Replace(vbCrLf, "") & " ]"
                    strErrorMsg = strErrorMsg & vbCrLf & "と[ " & mMSG_FILE_NAME.Replace(vbCrLf, "") & " ]が設定されています."
                ElseIf intCountLogo > 1 Then
                    ' At most one company logo is allowed across header and footer combined.
                    strErrorMsg = "会社ロゴが複数設定されています."
                ElseIf rInp.strFileLogo.Length > 0 Then
                    '*********************************************
                    '   ロゴファイルの書式を確認する
                    '*********************************************
                    pRetVal = pChk_File(rInp.strFileLogo)                                           'ファイルの存在を確認する
                    ' The file is checked only when a path was given and every earlier check
                    ' passed; an empty path passes this step even when a logo slot is chosen.
                    If pRetVal = eRetCode.ok Then GoTo NextStep         'ファイルが存在するときは、次へ
                    strErrorMsg = "会社ロゴファイルが存在しません."
                    ' The message names the missing file by its name part only.
                    strErrorMsg = strErrorMsg & vbCrLf & " " & pGetFilePathName2FileNameNet(rInp.strFileLogo)
                End If
NextStep:
            End If
            '*********************************************
            '   変更を確認する
            '*********************************************
            If strErrorMsg.Length > 0 Then
            ElseIf rInp.sgnTop <> infPsOld.sgnTop And bolChkSpace = True Then
                ' Margins count as a change only when bolChkSpace is set and slot labels only when
                ' bolHeaderFooter is set; page format and logo percentage always count. The chain
                ' stops at the first difference and is skipped entirely when an error message
                ' exists.
                rInp.bolChange = True                           '設定変更
            ElseIf rInp.sgnUnder <> infPsOld.sgnUnder And bolChkSpace = True Then
                rInp.bolChange = True                           '設定変更
            ElseIf rInp.sgnRight <> infPsOld.sgnRight And bolChkSpace = True Then
                rInp.bolChange = True                           '設定変更
            ElseIf rInp.sgnLeft <> infPsOld.sgnLeft And bolChkSpace = True Then
                rInp.bolChange = True                           '設定変更
            ElseIf rInp.strTopL <> infPsOld.strTopL And bolHeaderFooter = True Then
                rInp.bolChange = True                           '設定変更
            ElseIf rInp.strTopC <> infPsOld.strTopC And bolHeaderFooter = True Then
                rInp.bolChange = True                           '設定変更
            ElseIf rInp.strTopR <> infPsOld.strTopR And bolHeaderFooter = True Then
                rInp.bolChange = True                           '設定変更
            ElseIf rInp.strLowL <> infPsOld.strLowL And bolHeaderFooter = True Then
                rInp.bolChange = True                           '設定変更
            ElseIf rInp.strLowC <> infPsOld.strLowC And bolHeaderFooter = True Then
                rInp.bolChange = True                           '設定変更
            ElseIf rInp.strLowR <> infPsOld.strLowR And bolHeaderFooter = True Then
                rInp.bolChange = True                           '設定変更
            ElseIf rInp.strPageFormat <> infPsOld.strPageFormat Then
                rInp.bolChange = True                           '設定変更
            ElseIf rInp.intLogoPar <> infPsOld.intLogoPar Then
                rInp.bolChange = True                           '設定変更
            End If
        Catch ex As Exception
            ' An exception anywhere in validation shows its own message and sets failed, which the
            ' block below uses to avoid showing a second message.
            strErrorMsg = "ChkForm.でエラーがありました."
            strErrorMsg = strErrorMsg & vbCrLf & " " & ex.Message
            strErrorMsg = strErrorMsg & vbCrLf & "のエラー"
            MessageBox.Show(Me, strErrorMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ChkForm = eRetCode.failed
        End Try
        '*********************************************
        '   正常の時は履歴に追加 , エラーの時はメッセージ
        '*********************************************
        If strErrorMsg.Length = 0 Then
            ' The history row joins the six slot labels with tabs in header-left to footer-right
            ' order, the same layout cmdHisSet splits and the history file stores one row per
            ' line.
            strHistory = rInp.strTopL
            strHistory = strHistory & vbTab & rInp.strTopC
            strHistory = strHistory & vbTab & rInp.strTopR
            strHistory = strHistory & vbTab & rInp.strLowL
            strHistory = strHistory & vbTab & rInp.strLowC
            strHistory = strHistory & vbTab & rInp.strLowR
            ' A row is added whenever validation succeeds, whether or not anything changed.
            pAddListBoxItem(strHistory, lstHis, True, False, True, False, False, False, True)
            GoTo EndSub             'OK（終了）
        ElseIf ChkForm = eRetCode.failed Then
            GoTo EndSub             '失敗のときは、メッセージを表示しない
        End If
        ' Reached only with a validation message and no exception.
        MessageBox.Show(Me, strErrorMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ChkForm = eRetCode.failed                           '異常終了
EndSub:
    End Function
    '**********************************************************************
    '   機能 : 履歴設定の読込み
    '   入力 : bolGet 取得 eGet,保存 eSave
    '   備考 : 書式「ヘッダー左,中央,右,フッター左,中央,右」(tab区切り)
    '**********************************************************************
    Private Function GetSaveSettingHistory(bolGet As eGetSave) As eRetCode
        ' Returns ok only when the file was read to its end or fully written; on read, a missing
        ' file leaves the list empty and returns failed.
        GetSaveSettingHistory = eRetCode.failed                                     '異常終了
        '********************************************
        '   変数定義
        '********************************************
        Dim strFolder As String = pGetSettingFolder()           '設定フォルダ取得
        ' The path is the form's Name plus _History.ini in the folder from pGetSettingFolder, so
        ' renaming the form changes which history file is used.
        Dim strFilePath As String = ""            '書き込みファイル名
        Dim strWork As String = ""                '書き込み情報
        Dim intNo As Integer = 0                    '番号
        Dim strErrorMsg As String = ""              'エラーメッセージ
        '********************************************
        '   パス生成
        '********************************************
        strFilePath = pAdd_PathFile(strFolder, Me.Name & "_History.ini")                 '履歴ファイル
        '********************************************
        '   設定ファイル読込み
        '********************************************
        If bolGet = eGetSave.eGet Then
            ' Set before the list is cleared, because clearing and adding rows can raise
            ' SelectedIndexChanged.
            mbolReadHis = True                          '読み込み中
            '********************************************
            '   リストを全て削除
            '********************************************
            lstHis.Items.Clear()                        '全削除
            ' Sorting is off while rows are added and switched on at EndSubReadHis, which sorts
            ' the loaded rows at once and keeps later additions in order.
            lstHis.Sorted = False                       'ソート解除
            '********************************************
            '   履歴ファイルがないときは、中止
            '********************************************
            If IO.File.Exists(strFilePath) = False Then GoTo EndSubReadHis       'ファイルがないときは何もしない
            '********************************************
            '   履歴の読み込み開始
            '********************************************
            Dim sr As New IO.StreamReader(strFilePath, System.Text.Encoding.GetEncoding("Shift-JIS"))
            ' The file is read as Shift-JIS, matching the writer below, so the Japanese labels
            ' come back as written.
            Try
                Do
                    '********************************************
                    '   行読み込み
                    '********************************************
                    strWork = sr.ReadLine                                                               '設定読み込み
                    If strWork Is Nothing Then Exit Do
                    ' Reading stops at the first empty line, so rows after a blank line are not
                    ' loaded.
                    If strWork.Length = 0 Then Exit Do                                                  '行がない時は、終了
                    lstHis.Items.Add(strWork)
                    '********************************************
                    '   読み込みループ
                    '********************************************
                Loop While strWork IsNot Nothing
                '********************************************
                '   読み込み終了
                '********************************************
                sr.Close()                                                                              '読み込みを閉じる
                GetSaveSettingHistory = eRetCode.ok                          '正常終了
            Catch ex As Exception
                strErrorMsg = "GetSaveSettingHistory.Get.で処理エラーがありました."
                strErrorMsg = strErrorMsg & vbCrLf & " " & ex.Message
                strErrorMsg = strErrorMsg & vbCrLf & "のエラーがありました."
                MessageBox.Show(strErrorMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
EndSubReadHis:
            ' Reached both after a read and when the file is missing, so sorting is always
            ' switched back on.
            lstHis.Sorted = True      'ソート
        Else
            '********************************************
            '   設定ファイル書込み
            '********************************************
            If IO.File.Exists(strFilePath) = True Then
                Try
                    IO.File.Delete(strFilePath)                           '削除
                Catch ex As Exception
                End Try
                If IO.File.Exists(strFilePath) = True Then Exit Function '削除できないときは何もしない
            End If
            ' False as the second argument overwrites rather than appends.
            Dim sw As New IO.StreamWriter(strFilePath, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                '********************************************
                '   履歴を書き込む
                '********************************************
                For intNo = 0 To lstHis.Items.Count - 1
                    ' Each row is trimmed before writing; rows are written in the list's sorted
                    ' order.
                    sw.WriteLine(lstHis.Items(intNo).trim)
                Next
                sw.Close()                                                                              '保存を閉じる
                GetSaveSettingHistory = eRetCode.ok
            Catch ex As Exception
                strErrorMsg = "GetSaveSettingHistory.Save.で処理エラーがありました."
                strErrorMsg = strErrorMsg & vbCrLf & " " & ex.Message
                strErrorMsg = strErrorMsg & vbCrLf & "のエラーがありました."
                MessageBox.Show(strErrorMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
        mbolReadHis = False
    End Function
    '**********************************************************************
    '   機能 : ドキュメント設定
    '   入力 : infInp
    '   備考 : 
    '**********************************************************************
    Private Function WordSetMarginDocument(infInp As pinfSettingLayout) As eRetCode
        ' Sets the active document's page margins from the record. The header distance is the top
        ' value converted by psgn変換定数 and the top margin lies 18 points below it; the footer
        ' distance is the bottom value converted the same way and the bottom margin lies 25 points
        ' beyond it.
        WordSetMarginDocument = eRetCode.failed                             '初期値
        '*********************************************
        '   変数定義
        '*********************************************
        ' This works on whichever document is active at the moment of the click.
        Dim docActive As Word.Document = Nothing          '対象のドキュメント
        '*********************************************
        '   余白設定
        '*********************************************
        Try
            docActive = Globals.ThisAddIn.Application.ActiveDocument        '文書がないときは Catch へ
            With docActive.PageSetup
                '余白を設定します.
                .TopMargin = infInp.sgnTop * psgn変換定数 + 18          '上部余白
                .HeaderDistance = infInp.sgnTop * psgn変換定数          'ヘッダー位置
                .BottomMargin = infInp.sgnUnder * psgn変換定数 + 25     '底辺余白
                .FooterDistance = infInp.sgnUnder * psgn変換定数        'フッター位置
                ' Left and right margins use the converted values directly, with nothing added.
                .LeftMargin = infInp.sgnLeft * psgn変換定数             '左余白
                .RightMargin = infInp.sgnRight * psgn変換定数           '右余白
            End With
        Catch ex As Exception
        End Try
    End Function
    '**********************************************************************
    '   機能 : ヘッダフッタ設定
    '   入力 : infInp intSelectNo 0～5:配置番号 , -1:全て
    '   備考 :
    '**********************************************************************
    Private Function WordSetHeaderFooter(infInp As pinfSettingLayout, Optional intSelectNo As Integer = -1) As eRetCode
        ' Works in two passes: each selected slot is first resolved and stored in minf with its
        ' position, then earlier add-in text boxes are removed and each stored entry is drawn in
        ' index order.
        WordSetHeaderFooter = eRetCode.failed                             '初期値
        '*********************************************
        '   変数定義
        '*********************************************
        Dim strMoji As String = ""                          '設定文字
        Dim strMsg As String = ""                   'メッセージ
        ' ScreenUpdating of this application is turned off during drawing and back on after the
        ' Try.
        Dim objWord As Word.Application = Globals.ThisAddIn.Application         'Word本体
        Dim docProgram As Word.Document = Nothing          '対象のドキュメント
        Dim shpObject As Word.Shape = Nothing               'テキストボックス
        Dim shpWork As Word.Shape = Nothing                 'テキストボックス作業用
        Dim rngObjectMemo As Word.Range = Nothing           '操作用
        Dim secSection As Word.Section = Nothing         'セクション
        Dim hfhHeaderFooter As Word.HeaderFooter = Nothing
        ' Page metrics are read once, at the start of the Try below. cmdApplyAll calls
        ' WordSetMarginDocument first, so these values already hold the new margins and distances.
        Dim sgnPageHeight As Single = 0           '用紙縦幅
        Dim sgnPageWidth As Single = 0             '用紙横幅
        Dim sgnHeaderDistance As Single = 0
        Dim sgnFooterDistance As Single = 0
        Dim sgnLeftMargin As Single = 0
        Dim sgnRightMargin As Single = 0
        '*********************************************
        '   コントロール用組変数
        '*********************************************
        Dim intNo As Integer = 0                            '作業用番号
        Dim bolHeader As Boolean = False                    'True:ヘッダー , False:フッター
        Dim intStart As Integer = 0                         '開始番号
        Dim intEnd As Integer = 5                           '終了番号
        Dim strShapeName As String = ""                     'テキストボックス名
        Dim intPatternNo As Integer = 0                     '現在の配置番号 0:ヘッダー左 , 1:中央 , 2:右 , 3:フッター左 , 4:中央 , 5:右
        Dim intAlign As Integer = 0                         '左:wdAlignPageNumberLeft  中央:wdAlignPageNumberCenter 右:wdAlignPageNumberRight
        Dim sgnPresetX As Single = 0                        '位置 X
        Dim sgnPresetY As Single = 0                        '位置 Y
        ' AddTextbox below takes the width, then the height, and sngBoxWidth is used to centre
        ' and right-align the 200-point box.
        Dim intBoxHeight As Integer = 25                    'テキストボックスの高さ
        Dim intBoxWidth As Integer = 200                  'テキストボックスの幅
        Dim sngBoxHeight As Single = intBoxHeight
        Dim sngBoxWidth As Single = intBoxWidth
        Dim inlineImg As Word.InlineShape = Nothing         'Inline図形
        Dim intIndex As Integer = 3                         '配列番号
        Dim intDel As Integer = 0                           '削除用番号
        Dim intSame As Integer = 0                          '同一項目有り
        Dim minf() As minfHeaderFooter = Nothing            '配置情報
        ' Footer text boxes and footer logos are moved this many points down from their computed
        ' position.
        Dim intAlignNo As Integer = 5                      'フッターの位置調整
        Dim bolFind As Boolean = False                      '探す
        ' The slash in VB gives a fractional result, so 50 becomes 0.5 and 100 becomes 1, which
        ' skips scaling.
        Dim sngLogoPar As Single = infInp.intLogoPar / 100                        'ロゴ縮尺
        Dim sngFontSizeP As Single = 0                      'ロゴの最大高さ
        '*********************************************
        '   配置情報をクリア
        '*********************************************
        '１画面に上下２つなので、多めに設定
        ReDim minf(9)                                           '配列を初期化
        ' Every entry starts unused; bolSetData is the only flag the drawing loop tests.
        For intNo = 0 To minf.Length - 1
            minf(intNo).strMoji = ""
            minf(intNo).intAlign = 0
            minf(intNo).bolHeader = False
            minf(intNo).bolSetData = False
        Next
        ' The logo may be at most twice the configured font size tall; a 10.5-point font caps it
        ' at 21 points.
        sngFontSizeP = piSt.sgnFontSize * 2             'ヘッダーフッターの文字の縦横
        '*********************************************
        '   配置番号の指定を確認
        '*********************************************
        If intSelectNo = -1 Then
        Else
            ' A slot number 0 to 5 narrows the loop to that one slot; -1 keeps the full range 0 to
            ' 5.
            intStart = intSelectNo
            intEnd = intSelectNo
        End If
        '*********************************************
        '   異常処理開始Try
        '*********************************************
        Try
            docProgram = Globals.ThisAddIn.Application.ActiveDocument          '文書がないときは Catch へ
            ' Page size, header and footer distances and margins are read from the document here,
            ' before any position is computed.
            sgnPageHeight = docProgram.PageSetup.PageHeight
            sgnPageWidth = docProgram.PageSetup.PageWidth
            sgnHeaderDistance = docProgram.PageSetup.HeaderDistance
            sgnFooterDistance = docProgram.PageSetup.FooterDistance
            sgnLeftMargin = docProgram.PageSetup.LeftMargin
            sgnRightMargin = docProgram.PageSetup.RightMargin
            objWord.ScreenUpdating = False
            '*********************************************
            '   配置情報をセット
            '*********************************************
            For intNo = intStart To intEnd
                bolHeader = False
                Select Case intNo
                    Case 0                              'ヘッダー左
                        strMoji = GetSelectString(infInp.strTopL, intSame)
                        strShapeName = "shape.HeaderLeft.benry"
                        intAlign = wdAlignPageNumberLeft       '左寄せ
                        bolHeader = True
                        ' Left slots start at the left margin value converted by psgn変換定数.
                        sgnPresetX = infInp.sgnLeft * psgn変換定数
                        sgnPresetY = sgnHeaderDistance
                    Case 1                              'ヘッダー中央
                        strMoji = GetSelectString(infInp.strTopC, intSame)
                        strShapeName = "shape.HeaderCenter.benry"
                        intAlign = wdAlignPageNumberCenter       '中央寄せ
                        bolHeader = True
                        ' Centre slots put the middle of the 200-point box at the page middle; a
                        ' 595-point page gives X = 297.5 − 100 = 197.5.
                        sgnPresetX = sgnPageWidth / 2 - sngBoxWidth / 2
                        sgnPresetY = sgnHeaderDistance
                    Case 2                              'ヘッダー右
                        strMoji = GetSelectString(infInp.strTopR, intSame)
                        strShapeName = "shape.HeaderRight.benry"
                        intAlign = wdAlignPageNumberRight       '右寄せ
                        bolHeader = True
                        ' Right slots end the box at the converted right margin: page width minus
                        ' box width minus that margin.
                        sgnPresetX = sgnPageWidth - sngBoxWidth - infInp.sgnRight * psgn変換定数
                        sgnPresetY = sgnHeaderDistance
                    Case 3                              'フッター左
                        strMoji = GetSelectString(infInp.strLowL, intSame)
                        strShapeName = "shape.FooterLeft.benry"
                        intAlign = wdAlignPageNumberLeft       '左寄せ
                        bolHeader = False
                        sgnPresetX = infInp.sgnLeft * psgn変換定数
                        ' Footer boxes sit one box height above the footer distance from the
                        ' bottom edge, then 5 points lower; page height 842 and footer distance 40
                        ' give 842 − 40 − 25 + 5 = 782.
                        sgnPresetY = sgnPageHeight - sgnFooterDistance - sngBoxHeight + intAlignNo
                    Case 4                              'フッター中央
                        strMoji = GetSelectString(infInp.strLowC, intSame)
                        strShapeName = "shape.FooterCenter.benry"
                        intAlign = wdAlignPageNumberCenter       '中央寄せ
                        bolHeader = False
                        sgnPresetX = sgnPageWidth / 2 - sngBoxWidth / 2
                        sgnPresetY = sgnPageHeight - sgnFooterDistance - sngBoxHeight + intAlignNo
                    Case 5                              'フッター右
                        strMoji = GetSelectString(infInp.strLowR, intSame)
                        strShapeName = "shape.FooterRight.benry"
                        intAlign = wdAlignPageNumberRight       '右寄せ
                        bolHeader = False
                        sgnPresetX = sgnPageWidth - sngBoxWidth - infInp.sgnRight * psgn変換定数
                        sgnPresetY = sgnPageHeight - sgnFooterDistance - sngBoxHeight + intAlignNo
                End Select
                ' Results go into minf before anything is drawn. GetSelectString returns 0 for the
                ' file name and 1 for the page number; in the footer they become 2 and 3. So those
                ' land in entries 0 to 3 and are written first. Every other slot takes the next
                ' free entry from 4 upward, and six slots fill entries 4 to 9 exactly.
                If intSame > -1 And bolHeader = False Then intSame = intSame + 2 'フッターは 2 , 3
                If intSame = -1 Then                   '項目が同一でない時
                    intIndex = intIndex + 1
                    minf(intIndex).strMoji = strMoji
                    minf(intIndex).intAlign = intAlign
                    minf(intIndex).bolHeader = bolHeader
                    minf(intIndex).sgnX = sgnPresetX
                    minf(intIndex).sgnY = sgnPresetY
                    minf(intIndex).bolSetData = True
                    minf(intIndex).intPatternNo = intNo
                    minf(intIndex).strShapeName = strShapeName
                Else                                                    '項目が同一の時
                    ' ChkForm allows one file name or page number per header or footer, so each
                    ' has a fixed entry of its own and the header's and footer's are both drawn.
                    minf(intSame).strMoji = strMoji
                    minf(intSame).intAlign = intAlign
                    minf(intSame).bolHeader = bolHeader
                    minf(intSame).sgnX = sgnPresetX
                    minf(intSame).sgnY = sgnPresetY
                    minf(intSame).bolSetData = True
                    minf(intSame).intPatternNo = intNo
                    minf(intSame).strShapeName = strShapeName
                End If
            Next
            '*********************************************
            '   テキストボックスを削除
            '*********************************************
            For Each secSection In docProgram.Sections                              'すべてのセクションごとに繰り返します.
                ' Removes text boxes from earlier applies by name: every box this function creates
                ' has a name containing .benry, while the logo has its own name and is removed in
                ' its own branch.
                For Each hfhHeaderFooter In secSection.Headers
                    For intDel = hfhHeaderFooter.Shapes.Count To 1 Step -1                 '削除しても飛ばさないように後ろから
                        shpWork = hfhHeaderFooter.Shapes(intDel)
                        If shpWork.Name.IndexOf(".benry") > -1 Then shpWork.Delete() 'テキストボックスを削除
                    Next
                Next
            Next secSection
            '*********************************************
            '   順次文字設定
            '*********************************************
            For intNo = 0 To minf.Length - 1
                ' Entries are drawn in index order, so reserved file-name and page-number entries
                ' come before the plain text boxes.
                If minf(intNo).bolSetData = False Then Continue For
                strMoji = minf(intNo).strMoji
                intAlign = minf(intNo).intAlign
                bolHeader = minf(intNo).bolHeader
                sgnPresetX = minf(intNo).sgnX
                sgnPresetY = minf(intNo).sgnY
                intPatternNo = minf(intNo).intPatternNo
                strShapeName = minf(intNo).strShapeName
                '*********************************************
                '   文字反映処理
                '*********************************************
                If strMoji.Length = 0 Then
                    ' Empty text, which GetSelectString returns for the no-setting label, draws
                    ' nothing for that slot.
                    Continue For
                ElseIf strMoji.Trim = mMSG_NON Then            'Noneの時
                    Continue For
                End If
                '*********************************************
                '   シートの設定
                '*********************************************
                If objWord.ActiveWindow.ActivePane.View.Type = wdNormalView Or objWord.ActiveWindow.ActivePane.View.Type = wdOutlineView Then objWord.ActiveWindow.ActivePane.View.Type = wdPrintView
                ' Draft and outline views are switched to print view before SeekView opens the
                ' current page's header or footer; each entry ends by returning to the main
                ' document.
                If bolHeader = True Then                'ヘッダー
                    objWord.ActiveWindow.ActivePane.View.SeekView = wdSeekCurrentPageHeader
                Else                            'フッター
                    objWord.ActiveWindow.ActivePane.View.SeekView = wdSeekCurrentPageFooter                'フッター
                End If
                ' The file name branch adds a FILENAME field to the primary header or footer of
                ' the first section, puts a label before it and then sets alignment, underline and
                ' font on the whole header or footer range.
                If strMoji = mMSG_FILE_NAME Then                  '"FileName"
                    If bolHeader = True Then
                        With docProgram.Sections(1).Headers(wdHeaderFooterPrimary)      'ファーストヘッダー
                            .Range.Fields.Add(.Range, wdFieldFileName)
                            .Range.InsertBefore("FileName：")
                            ' intAlign holds page-number alignment constants whose values 0, 1 and
                            ' 2 match left, centre and right paragraph alignment, so the same
                            ' value serves here.
                            .Range.ParagraphFormat.Alignment = intAlign
                            .Range.Underline = wdUnderlineSingle
                            .Range.Font.Name = piSt.strFontName
                            .Range.Font.Size = piSt.sgnFontSize
                        End With
                    Else                                                                                                                'フッター
                        With docProgram.Sections(1).Footers(wdHeaderFooterPrimary)      'ファーストフッター
                            .Range.Fields.Add(.Range, wdFieldFileName)
                            .Range.InsertBefore("FileName：")
                            .Range.ParagraphFormat.Alignment = intAlign
                            .Range.Underline = wdUnderlineSingle
                            .Range.Font.Name = piSt.strFontName
                            .Range.Font.Size = piSt.sgnFontSize
                        End With
                    End If
                ElseIf strMoji = mMSG_PAGENO Then                  '"PageNo"
                    ' The format is read from the combo itself at drawing time, not from
                    ' infInp.strPageFormat.
                    If cmbPageFormat.Text = mMSG_PAGE_FORMAT_CURR Then          '現在のページ
                        If bolHeader = True Then
                            ' The current-page format adds a page number only to the primary
                            ' header or footer of the first section, with the number shown on the
                            ' first page too. The one an earlier apply added there is deleted first.
                            For intDel = docProgram.Sections(1).Headers(wdHeaderFooterPrimary).PageNumbers.Count To 1 Step -1
                                docProgram.Sections(1).Headers(wdHeaderFooterPrimary).PageNumbers(intDel).Delete()  '前回のページ番号
                            Next
                            docProgram.Sections(1).Headers(wdHeaderFooterPrimary).PageNumbers.Add(intAlign, True)        'ヘッダー
                        Else
                            For intDel = docProgram.Sections(1).Footers(wdHeaderFooterPrimary).PageNumbers.Count To 1 Step -1
                                docProgram.Sections(1).Footers(wdHeaderFooterPrimary).PageNumbers(intDel).Delete()  '前回のページ番号
                            Next
                            docProgram.Sections(1).Footers(wdHeaderFooterPrimary).PageNumbers.Add(intAlign, True)        'フッター
                        End If
                    Else                                                        '現在のページ / 総ページ数
                        If bolHeader = True Then            'ヘッダー
                            ' The total format writes into every header of every section: a PAGE
                            ' field at the start, " / " after it, then a NUMPAGES field at the
                            ' end, giving for example 3 / 10 on the third of ten pages.
                            For Each secSection In docProgram.Sections
                                For Each hfhHeaderFooter In secSection.Headers
                                    rngObjectMemo = hfhHeaderFooter.Range
                                    hfhHeaderFooter.Range.Fields.Add(rngObjectMemo, wdFieldPage)
                                    hfhHeaderFooter.Range.InsertAfter(" / ")
                                    ' SetRange collapses rngObjectMemo to the end of the header so
                                    ' the second field follows the separator instead of going at
                                    ' the start.
                                    rngObjectMemo.SetRange(hfhHeaderFooter.Range.End, hfhHeaderFooter.Range.End)
                                    hfhHeaderFooter.Range.Fields.Add(rngObjectMemo, wdFieldNumPages)       '最終ページ
                                    hfhHeaderFooter.Range.ParagraphFormat.Alignment = intAlign
                                    hfhHeaderFooter.Range.Font.Name = piSt.strFontName
                                    hfhHeaderFooter.Range.Font.Size = piSt.sgnFontSize
                                Next
                            Next secSection
                        Else                                'フッター
                            For Each secSection In docProgram.Sections
                                For Each hfhHeaderFooter In secSection.Footers
                                    rngObjectMemo = hfhHeaderFooter.Range
                                    hfhHeaderFooter.Range.Fields.Add(rngObjectMemo, wdFieldPage)
                                    hfhHeaderFooter.Range.InsertAfter(" / ")
                                    rngObjectMemo.SetRange(hfhHeaderFooter.Range.End, hfhHeaderFooter.Range.End)
                                    hfhHeaderFooter.Range.Fields.Add(rngObjectMemo, wdFieldNumPages)       '最終ページ
                                    hfhHeaderFooter.Range.ParagraphFormat.Alignment = intAlign
                                    hfhHeaderFooter.Range.Font.Name = piSt.strFontName
                                    hfhHeaderFooter.Range.Font.Size = piSt.sgnFontSize
                                Next
                            Next secSection
                        End If
                    End If
                ElseIf strMoji = mMSG_COMPANY_LOGO Then            '会社ロゴ
                    ' The logo path is checked again at drawing time; a missing file shows a
                    ' message and only this entry is skipped, so later entries still draw.
                    pRetVal = pChk_File(infInp.strFileLogo)                                           'ファイルの存在を確認する
                    If pRetVal = eRetCode.failed Then
                        strMsg = "会社ロゴファイルが存在しませんでした."                                        'エラーの時
                        strMsg = strMsg & vbCrLf & " File : " & pGetFilePathName2FileNameNet(infInp.strFileLogo)
                        MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        '*********************************************
                        '   前回設定したロゴがある時があるので、ロゴ削除
                        '*********************************************
                        bolFind = False
                        For Each secSection In docProgram.Sections                              'すべてのセクションごとに繰り返します.
                            For Each hfhHeaderFooter In secSection.Headers
                                For Each shpWork In hfhHeaderFooter.Shapes
                                    If shpWork.Name = "会社ロゴ" Then
                                        shpWork.Delete()
                                        bolFind = True
                                        Exit For
                                    End If
                                Next
                                If bolFind = True Then Exit For
                            Next
                            If bolFind = True Then Exit For
                        Next secSection
                        '*********************************************
                        '   ロゴの大きさを確認する
                        '*********************************************
                        inlineImg = objWord.Selection.InlineShapes.AddPicture(infInp.strFileLogo, False, True)
                        shpObject = inlineImg.ConvertToShape
                        shpObject.Name = "会社ロゴ"
                        shpObject.LockAspectRatio = MsoTriState.msoTrue                        '縦横比の固定
                        ' Scaled by the chosen percentage first, then capped; a 60-point picture
                        ' at 50% becomes 30 and, with a 10.5-point font, is cut to 21. The width
                        ' follows because the aspect ratio is locked.
                        If sngLogoPar <> 1 Then shpObject.Height = shpObject.Height * sngLogoPar
                        If shpObject.Height > sngFontSizeP Then
                            shpObject.Height = sngFontSizeP
                        End If
                        ' Positions use the logo's final size. Header logos rise above the header
                        ' distance by height ÷ 1.25, so a 20-point logo at distance 57 sits at 41;
                        ' left logos are centred on the converted left margin value, and right
                        ' logos are placed from the document's own left and right margins.
                        Select Case intPatternNo
                            Case 0                              'ヘッダー左
                                sgnPresetX = infInp.sgnLeft * psgn変換定数 - shpObject.Width / 2
                                sgnPresetY = sgnHeaderDistance - shpObject.Height / 1.25
                            Case 1                              'ヘッダー中央
                                sgnPresetX = sgnPageWidth / 2 - shpObject.Width * 1.25
                                sgnPresetY = sgnHeaderDistance - shpObject.Height / 1.25
                            Case 2                              'ヘッダー右
                                sgnPresetX = sgnPageWidth - shpObject.Width - sgnRightMargin - sgnLeftMargin
                                sgnPresetY = sgnHeaderDistance - shpObject.Height / 1.25
                            Case 3                              'フッター左
                                sgnPresetX = infInp.sgnLeft * psgn変換定数 - shpObject.Width / 2
                                sgnPresetY = sgnPageHeight - sgnFooterDistance + intAlignNo
                            Case 4                              'フッター中央
                                sgnPresetX = sgnPageWidth / 2 - shpObject.Width
                                sgnPresetY = sgnPageHeight - sgnFooterDistance + intAlignNo
                            Case 5                              'フッター右
                                sgnPresetX = sgnPageWidth - shpObject.Width - sgnRightMargin - sgnLeftMargin
                                ' Only the right footer scales the 5-point drop by the logo
                                ' percentage, e.g. 2.5 points at 50%.
                                sgnPresetY = sgnPageHeight - sgnFooterDistance + (intAlignNo * sngLogoPar)
                        End Select
                        shpObject.Left = sgnPresetX
                        shpObject.Top = sgnPresetY
                    End If
                Else
                    ' Plain text goes into a new 200 × 25 text box in the first section's primary
                    ' header or footer at the preset position.
                    If bolHeader = True Then
                        shpObject = docProgram.Sections(1).Headers(wdHeaderFooterPrimary).Shapes.AddTextbox(msoTextOrientationHorizontal, sgnPresetX, sgnPresetY, intBoxWidth, intBoxHeight)
                    Else                                                                                            'フッター
                        shpObject = docProgram.Sections(1).Footers(wdHeaderFooterPrimary).Shapes.AddTextbox(msoTextOrientationHorizontal, sgnPresetX, sgnPresetY, intBoxWidth, intBoxHeight)
                    End If
                    shpObject.Name = strShapeName
                    ' The box is selected so that the alignment set through objWord.Selection
                    ' below applies to it.
                    shpObject.Select()
                    shpObject.TextFrame.TextRange.Text = strMoji.Trim                                            'テキストボックスへ文字設定
                    ' Inner margins are zeroed so the text starts at the box edge and the preset
                    ' position marks where the text begins.
                    shpObject.TextFrame.MarginBottom = 0
                    shpObject.TextFrame.MarginLeft = 0
                    shpObject.TextFrame.MarginRight = 0
                    shpObject.TextFrame.MarginTop = 0
                    shpObject.TextFrame.TextRange.Font.Name = piSt.strFontName
                    shpObject.TextFrame.TextRange.Font.Size = piSt.sgnFontSize
                    objWord.Selection.ParagraphFormat.Alignment = intAlign
                    ' The outline is hidden so only the text shows on the page.
                    shpObject.Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
                End If
                ' The view leaves the header or footer after every entry, so the next entry's
                ' SeekView starts from the main document.
                objWord.ActiveWindow.ActivePane.View.SeekView = wdSeekMainDocument
            Next
        Catch ex As Exception
        End Try
        ' Runs after the Try, so screen updating is restored even when drawing stops on an error.
        objWord.ScreenUpdating = True
    End Function
    '**********************************************************************
    '   機能 : 選択ストリング
    '   入力 : strIn rIndex
    '   備考 : ファイル名 : 0 , ページ番号 : 1 , その他は -1
    '**********************************************************************
    Private Function GetSelectString(strIn As String, ByRef rIndex As Integer) As String
        ' Returns the text to draw for a slot label and reports through rIndex whether it is the
        ' file name (0), page number (1) or anything else (-1). Labels not in the list, such as
        ' text typed into a combo, come back unchanged and are drawn as typed.
        GetSelectString = strIn
        rIndex = -1
        Try
            Select Case strIn
                ' Company name, user name and signature come from piSt, so the drawn text follows
                ' those values at the time of applying.
                Case mMSG_COMPANY_NAME
                    GetSelectString = piSt.strCompanyName
                Case mMSG_USER_NAME
                    GetSelectString = piSt.strUserName
                Case mMSG_CREATE_DATE
                    ' The creation date is today's date in year/month/day form after a label,
                    ' computed each time the slot is drawn.
                    GetSelectString = "作成日 : " & Now.ToString("yyyy/MM/dd")
                Case mMSG_SIGNATURE
                    GetSelectString = piSt.strFooter
                Case mMSG_CONFIDENTIAL
                    GetSelectString = "(Confidential)"
                Case mMSG_社外秘
                    GetSelectString = "[社外秘(公開不可)]"
                ' The logo label falls through with its own text and rIndex -1, which the drawing
                ' loop recognises by comparing with mMSG_COMPANY_LOGO.
                Case mMSG_COMPANY_LOGO
                ' File name and page number also keep their label text; only rIndex changes.
                Case mMSG_FILE_NAME
                    rIndex = 0
                Case mMSG_PAGENO
                    rIndex = 1
                ' No setting becomes empty text, which the drawing loop skips.
                Case mMSG_NON
                    GetSelectString = ""
            End Select
        Catch ex As Exception
        End Try
    End Function
    '**********************************************************************
    '   機能 : コンボボックスの設定
    '   入力 :
    '   備考 :
    '**********************************************************************
    Private Sub SetComboBox()
        Dim intNo As Integer = 0
        ' The ten labels are added to cmbTopL in this order and then copied to the other five slot
        ' combos, so all six list the same items in the same order.
        cmbTopL.Items.Add(mMSG_NON)
        cmbTopL.Items.Add(mMSG_COMPANY_NAME)
        cmbTopL.Items.Add(mMSG_COMPANY_LOGO)
        cmbTopL.Items.Add(mMSG_USER_NAME)
        cmbTopL.Items.Add(mMSG_PAGENO)
        cmbTopL.Items.Add(mMSG_FILE_NAME)
        cmbTopL.Items.Add(mMSG_CREATE_DATE)
        cmbTopL.Items.Add(mMSG_SIGNATURE)
        cmbTopL.Items.Add(mMSG_CONFIDENTIAL)
        cmbTopL.Items.Add(mMSG_社外秘)
        For intNo = 0 To cmbTopL.Items.Count - 1
            cmbTopC.Items.Add(cmbTopL.Items(intNo))
            cmbTopR.Items.Add(cmbTopL.Items(intNo))
            cmbLowR.Items.Add(cmbTopL.Items(intNo))
            cmbLowC.Items.Add(cmbTopL.Items(intNo))
            cmbLowL.Items.Add(cmbTopL.Items(intNo))
        Next
        ' Two page formats; index 1, current page over total pages, is selected by default.
        cmbPageFormat.Items.Add(mMSG_PAGE_FORMAT_CURR)
        cmbPageFormat.Items.Add(mMSG_PAGE_FORMAT_TOTAL)
        cmbPageFormat.SelectedIndex = 1                             '既定で現在のページ / 全体のページ数
        ' Logo percentages 010 to 100 in steps of 10, padded to three digits to match the format
        ' SetSetting uses.
        For intNo = 10 To 100 Step 10
            cmbLogoPar.Items.Add(intNo.ToString("000"))
        Next
        ' The default of 100 means no scaling unless another value is chosen or loaded.
        cmbLogoPar.Text = "100"
    End Sub
    '**********************************************************************
    '   機能 : ヘッダフッタ設定(書式ファイルのロゴを使用)
    '   入力 : infInp intSelectNo 0～5:配置番号 , -1:全て
    '   備考 :
    '**********************************************************************
    Private Function zzzzWordSetHeaderFooter(infInp As pinfSettingLayout, Optional intSelectNo As Integer = -1) As eRetCode
        ' Draws the same slot types as WordSetHeaderFooter but takes the logo from the template
        ' file in piSt.strFileTemplate, copying the picture out of it through the clipboard, and
        ' stores slots in an eight-entry minf array.
        zzzzWordSetHeaderFooter = eRetCode.failed                             '初期値
        '*********************************************
        '   変数定義
        '*********************************************
        Dim strMoji As String = ""                          '設定文字
        Dim strMsg As String = ""                   'メッセージ
        Dim objWord As Word.Application = Globals.ThisAddIn.Application         'Word本体
        Dim docActive As Word.Document = Nothing            '作業用
        ' Page metrics are read as the variables are declared, so they reflect PageSetup at the
        ' moment of the call.
        Dim docProgram As Word.Document = Globals.ThisAddIn.Application.ActiveDocument          '対象のドキュメント
        Dim shpObject As Word.Shape = Nothing               'テキストボックス
        Dim shpWork As Word.Shape = Nothing                 'テキストボックス作業用
        Dim rngObjectMemo As Word.Range = Nothing           '操作用
        Dim secSection As Word.Section = Nothing         'セクション
        Dim hfhHeaderFooter As Word.HeaderFooter = Nothing
        Dim sgnPageHeight As Single = docProgram.PageSetup.PageHeight           '用紙縦幅
        Dim sgnPageWidth As Single = docProgram.PageSetup.PageWidth             '用紙横幅
        Dim sgnHeaderDistance As Single = docProgram.PageSetup.HeaderDistance
        Dim sgnFooterDistance As Single = docProgram.PageSetup.FooterDistance
        '*********************************************
        '   コントロール用組変数
        '*********************************************
        Dim intNo As Integer = 0                            '作業用番号
        Dim bolHeader As Boolean = False                    'True:ヘッダー , False:フッター
        Dim intStart As Integer = 0                         '開始番号
        Dim intEnd As Integer = 5                           '終了番号
        Dim strShapeName As String = ""                     'テキストボックス名
        Dim intAlign As Integer = 0                         '左:wdAlignParagraphLeft  中央:wdAlignParagraphCenter 右:wdAlignParagraphRight
        Dim sgnPresetX As Single = 0                        '位置 X
        Dim sgnPresetY As Single = 0                        '位置 Y
        Dim intPatternNo As Integer = 0                     '現在の配置番号 0:ヘッダー左 , 1:中央 , 2:右 , 3:フッター左 , 4:中央 , 5:右
        ' Footer boxes here are raised by page width ÷ 28.8 ÷ 4 instead of the box height; a
        ' 595-point page gives about 5.2.
        Dim sngTextBoxHeightW As Single = docProgram.PageSetup.PageWidth / 28.8 / 4      'テキストボックスの高さ
        Dim intBoxHeight As Integer = 25                    'テキストボックスの高さ
        Dim intBoxWidth As Integer = 200                  'テキストボックスの幅
        Dim sngBoxHeight As Single = intBoxHeight
        Dim inlineImg As Word.InlineShape = Nothing         'Inline図形
        Dim inlineWork As Word.InlineShape = Nothing         'Inline図形作業用
        Dim varMissing As Object = Nothing
        ' intIndex starts at 1, so ordinary slots take entries 2 to 7 and entries 0 and 1 stay for
        ' the file name and page number.
        Dim intIndex As Integer = 1                         '配列番号
        Dim intSame As Integer = 0                          '同一項目有り
        Dim minf(7) As minfHeaderFooter                     '配置情報
        Dim intAlignNo As Integer = 5                      'フッターの位置調整
        Dim bolFind As Boolean = False                      '探す
        '*********************************************
        '   配置情報をクリア
        '*********************************************
        '１画面に上下２つなので、多めに設定
        ReDim minf(7)                                           '配列を初期化
        For intNo = 0 To minf.Length - 1
            minf(intNo).strMoji = ""
            minf(intNo).intAlign = 0
            minf(intNo).bolHeader = False
            minf(intNo).bolSetData = False
        Next
        '*********************************************
        '   配置番号の指定を確認
        '*********************************************
        If intSelectNo = -1 Then
        Else
            intStart = intSelectNo
            intEnd = intSelectNo
        End If
        '*********************************************
        '   異常処理開始Try
        '*********************************************
        Try
            objWord.ScreenUpdating = False
            '*********************************************
            '   配置情報をセット
            '*********************************************
            For intNo = intStart To intEnd
                bolHeader = False
                Select Case intNo
                    Case 0                              'ヘッダー左
                        strMoji = GetSelectString(infInp.strTopL, intSame)
                        strShapeName = "shape.HeaderLeft"
                        intAlign = Word.WdParagraphAlignment.wdAlignParagraphLeft       '左寄せ
                        bolHeader = True
                        ' Positions here use the literal factor 28.8 on the margin values instead
                        ' of psgn変換定数.
                        sgnPresetX = infInp.sgnLeft * 28.8
                        sgnPresetY = sgnHeaderDistance
                    Case 1                              'ヘッダー中央
                        strMoji = GetSelectString(infInp.strTopC, intSame)
                        strShapeName = "shape.HeaderCenter"
                        intAlign = Word.WdParagraphAlignment.wdAlignParagraphCenter       '中央寄せ
                        bolHeader = True
                        sgnPresetX = sgnPageWidth / 2 - sngBoxHeight / 2
                        sgnPresetY = sgnHeaderDistance
                    Case 2                              'ヘッダー右
                        strMoji = GetSelectString(infInp.strTopR, intSame)
                        strShapeName = "shape.HeaderRight"
                        intAlign = Word.WdParagraphAlignment.wdAlignParagraphRight       '右寄せ
                        bolHeader = True
                        sgnPresetX = sgnPageWidth - sngBoxHeight - infInp.sgnRight * 28.8
                        sgnPresetY = sgnHeaderDistance
                    Case 3                              'フッター左
                        strMoji = GetSelectString(infInp.strLowL, intSame)
                        strShapeName = "shape.FooterLeft"
                        intAlign = Word.WdParagraphAlignment.wdAlignParagraphLeft       '左寄せ
                        bolHeader = False
                        sgnPresetX = infInp.sgnLeft * 28.8
                        sgnPresetY = sgnPageHeight - sgnFooterDistance - sngTextBoxHeightW + intAlignNo
                    Case 4                              'フッター中央
                        strMoji = GetSelectString(infInp.strLowC, intSame)
                        strShapeName = "shape.FooterCenter"
                        intAlign = Word.WdParagraphAlignment.wdAlignParagraphCenter       '中央寄せ
                        bolHeader = False
                        sgnPresetX = sgnPageWidth / 2 - sngBoxHeight / 2
                        sgnPresetY = sgnPageHeight - sgnFooterDistance - sngTextBoxHeightW + intAlignNo
                    Case 5                              'フッター右
                        strMoji = GetSelectString(infInp.strLowR, intSame)
                        strShapeName = "shape.FooterRight"
                        intAlign = Word.WdParagraphAlignment.wdAlignParagraphRight       '右寄せ
                        bolHeader = False
                        sgnPresetX = sgnPageWidth - sngBoxHeight - infInp.sgnRight * 28.8
                        sgnPresetY = sgnPageHeight - sgnFooterDistance - sngTextBoxHeightW + intAlignNo
                End Select
                If intSame = -1 Then                   '項目が同一でない時
                    intIndex = intIndex + 1
                    minf(intIndex).strMoji = strMoji
                    minf(intIndex).intAlign = intAlign
                    minf(intIndex).bolHeader = bolHeader
                    minf(intIndex).sgnX = sgnPresetX
                    minf(intIndex).sgnY = sgnPresetY
                    minf(intIndex).bolSetData = True
                    minf(intIndex).intPatternNo = intNo
                Else                                                    '項目が同一の時
                    minf(intSame).strMoji = strMoji
                    minf(intSame).intAlign = intAlign
                    minf(intSame).bolHeader = bolHeader
                    minf(intSame).sgnX = sgnPresetX
                    minf(intSame).sgnY = sgnPresetY
                    minf(intSame).bolSetData = True
                    minf(intSame).intPatternNo = intNo
                End If
            Next
            '*********************************************
            '   順次文字設定
            '*********************************************
            For intNo = 0 To minf.Length - 1
                If minf(intNo).bolSetData = False Then Continue For
                strMoji = minf(intNo).strMoji
                intAlign = minf(intNo).intAlign
                bolHeader = minf(intNo).bolHeader
                sgnPresetX = minf(intNo).sgnX
                sgnPresetY = minf(intNo).sgnY
                intPatternNo = minf(intNo).intPatternNo
                '*********************************************
                '   文字反映処理
                '*********************************************
                If strMoji.Length = 0 Then
                    Continue For
                ElseIf strMoji.Trim = mMSG_NON Then            'Noneの時
                    Continue For
                End If
                '*********************************************
                '   シートの設定
                '*********************************************
                If objWord.ActiveWindow.ActivePane.View.Type = Word.WdViewType.wdNormalView Or objWord.ActiveWindow.ActivePane.View.Type = Word.WdViewType.wdOutlineView Then objWord.ActiveWindow.ActivePane.View.Type = Word.WdViewType.wdPrintView
                If bolHeader = True Then                'ヘッダー
                    objWord.ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekCurrentPageHeader
                Else                            'フッター
                    objWord.ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekCurrentPageFooter                'フッター
                End If
                If strMoji = mMSG_FILE_NAME Then                  '"FileName"
                    If bolHeader = True Then
                        hfhHeaderFooter = docProgram.Sections(1).Headers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary)      'ファーストヘッダー
                        docProgram.Sections(1).Headers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range.Fields.Add(hfhHeaderFooter.Range, wdFieldFileName)
                        hfhHeaderFooter.Range.InsertBefore("FileName：")
                        hfhHeaderFooter.Range.ParagraphFormat.Alignment = intAlign
                        hfhHeaderFooter.Range.Underline = Word.WdUnderline.wdUnderlineSingle
                        hfhHeaderFooter.Range.Font.Name = piSt.strFontName
                        hfhHeaderFooter.Range.Font.Size = piSt.sgnFontSize
                        hfhHeaderFooter = Nothing
                    Else                                                                                                                'フッター
                        hfhHeaderFooter = docProgram.Sections(1).Footers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary)      'ファーストフッター
                        docProgram.Sections(1).Footers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range.Fields.Add(hfhHeaderFooter.Range, wdFieldFileName)
                        hfhHeaderFooter.Range.InsertBefore("FileName：")
                        hfhHeaderFooter.Range.ParagraphFormat.Alignment = intAlign
                        hfhHeaderFooter.Range.Underline = Word.WdUnderline.wdUnderlineSingle
                        hfhHeaderFooter.Range.Font.Name = piSt.strFontName
                        hfhHeaderFooter.Range.Font.Size = piSt.sgnFontSize
                        hfhHeaderFooter = Nothing
                    End If
                ElseIf strMoji = mMSG_PAGENO Then                  '"PageNo"
                    If cmbPageFormat.Text = mMSG_PAGE_FORMAT_CURR Then          '現在のページ
                        If bolHeader = True Then
                            docProgram.Sections(1).Headers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).PageNumbers.Add(intAlign, True)        'ヘッダー
                        Else
                            docProgram.Sections(1).Footers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).PageNumbers.Add(intAlign, True)        'フッター
                        End If
                    Else                                                        '現在のページ / 総ページ数
                        If bolHeader = True Then            'ヘッダー
                            For Each secSection In docProgram.Sections
                                For Each hfhHeaderFooter In secSection.Headers
                                    rngObjectMemo = hfhHeaderFooter.Range
                                    hfhHeaderFooter.Range.Fields.Add(rngObjectMemo, wdFieldPage)
                                    hfhHeaderFooter.Range.InsertAfter(" / ")
                                    rngObjectMemo.SetRange(hfhHeaderFooter.Range.End, hfhHeaderFooter.Range.End)
                                    hfhHeaderFooter.Range.Fields.Add(rngObjectMemo, wdFieldNumPages)       '最終ページ
                                    hfhHeaderFooter.Range.ParagraphFormat.Alignment = intAlign
                                    hfhHeaderFooter.Range.Font.Name = piSt.strFontName
                                    hfhHeaderFooter.Range.Font.Size = piSt.sgnFontSize
                                Next
                            Next secSection
                        Else                                'フッター
                            For Each secSection In docProgram.Sections
                                For Each hfhHeaderFooter In secSection.Footers
                                    rngObjectMemo = hfhHeaderFooter.Range
                                    hfhHeaderFooter.Range.Fields.Add(rngObjectMemo, wdFieldPage)
                                    hfhHeaderFooter.Range.InsertAfter(" / ")
                                    rngObjectMemo.SetRange(hfhHeaderFooter.Range.End, hfhHeaderFooter.Range.End)
                                    hfhHeaderFooter.Range.Fields.Add(rngObjectMemo, wdFieldNumPages)       '最終ページ
                                    hfhHeaderFooter.Range.ParagraphFormat.Alignment = intAlign
                                    hfhHeaderFooter.Range.Font.Name = piSt.strFontName
                                    hfhHeaderFooter.Range.Font.Size = piSt.sgnFontSize
                                Next
                            Next secSection
                        End If
                    End If
                ElseIf strMoji = mMSG_COMPANY_LOGO Then            '会社ロゴ
                    ' A missing template file shows a message and skips the logo entry.
                    pRetVal = pChk_File(piSt.strFileTemplate)                                           'ファイルの存在を確認する
                    If pRetVal = eRetCode.failed Then
                        strMsg = "書式ファイルが存在しませんでした."
                        strMsg = strMsg & vbCrLf & " File : " & pGetFilePathName2FileNameNet(piSt.strFileTemplate)
                        MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        ' The template opens read-only as a second document; docProgram.Activate
                        ' further down makes the target document active again before pasting.
                        docActive = objWord.Documents.Open(piSt.strFileTemplate, ReadOnly:=True)           '書式ファイルを開く
                        '*********************************************
                        '   前回設定したロゴがある時があるので、ロゴ削除
                        '*********************************************
                        bolFind = False
                        For Each secSection In docProgram.Sections                              'すべてのセクションごとに繰り返します.
                            For Each hfhHeaderFooter In secSection.Headers
                                For Each shpWork In hfhHeaderFooter.Shapes
                                    If shpWork.Name = mMSG_COMPANY_LOGO Then
                                        shpWork.Delete()
                                        bolFind = True
                                        Exit For
                                    End If
                                Next
                                If bolFind = True Then Exit For
                            Next
                            If bolFind = True Then Exit For
                        Next secSection
                        '*********************************************
                        '   書式ファイル図形を確認する
                        '*********************************************
                        bolFind = False
                        ' Each inline shape of the template is converted to a floating shape to
                        ' read its name, stopping at the first one named with mMSG_COMPANY_LOGO.
                        For Each inlineWork In docActive.InlineShapes
                            shpWork = inlineWork.ConvertToShape
                            If shpWork.Name = mMSG_COMPANY_LOGO Then       '検索
                                inlineImg = inlineWork
                                bolFind = True
                                Exit For
                            End If
                        Next
                        If bolFind = False Then
                            strMsg = "書式ファイルに指定の図形が存在しませでした"
                            strMsg = strMsg & vbCrLf & " 図形 : 会社ロゴ"
                            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            ' Saved is set True and Close is given False so the template, changed
                            ' in memory by the conversions, closes without being saved.
                            docActive.Saved = True
                            CType(docActive, Word._Document).Close(False, varMissing, varMissing)        '開いた書式ファイルを保存せずに閉じる
                        Else
                            ' The picture is copied while the template is still open, then pasted
                            ' into the target's current header or footer with PasteAndFormat after
                            ' the template is closed.
                            inlineImg.Select()
                            objWord.Selection.Copy()
                            docActive.Saved = True
                            CType(docActive, Word._Document).Close(False, varMissing, varMissing)        '開いた書式ファイルを保存せずに閉じる
                            docProgram.Activate()
                            If objWord.ActiveWindow.ActivePane.View.Type = Word.WdViewType.wdNormalView Or objWord.ActiveWindow.ActivePane.View.Type = Word.WdViewType.wdOutlineView Then objWord.ActiveWindow.ActivePane.View.Type = Word.WdViewType.wdPrintView
                            If bolHeader = True Then
                                objWord.ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekCurrentPageHeader
                            Else                            'フッター
                                objWord.ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekCurrentPageFooter
                            End If
                            objWord.Selection.PasteAndFormat(Word.WdRecoveryType.wdPasteDefault)                    '元の書式を引き継ぐ
                            If objWord.ActiveWindow.ActivePane.View.Type = Word.WdViewType.wdNormalView Or objWord.ActiveWindow.ActivePane.View.Type = Word.WdViewType.wdOutlineView Then objWord.ActiveWindow.ActivePane.View.Type = Word.WdViewType.wdPrintView
                            bolFind = False
                            ' After pasting, the shape is looked up by name in all section headers
                            ' and then in footers; it is moved only when found.
                            objWord.ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekCurrentPageHeader
                            For Each secSection In docProgram.Sections                              'すべてのセクションごとに繰り返します.
                                For Each hfhHeaderFooter In secSection.Headers
                                    For Each shpWork In hfhHeaderFooter.Shapes
                                        If shpWork.Name = mMSG_COMPANY_LOGO Then
                                            shpObject = shpWork
                                            bolFind = True
                                            Exit For
                                        End If
                                    Next
                                    If bolFind = True Then Exit For
                                Next
                                If bolFind = True Then Exit For
                            Next secSection
                            If bolFind = True Then
                            Else
                                objWord.ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekCurrentPageFooter   '一応フッター
                                For Each secSection In docProgram.Sections                              'すべてのセクションごとに繰り返します.
                                    For Each hfhHeaderFooter In secSection.Footers
                                        For Each shpWork In hfhHeaderFooter.Shapes
                                            If shpWork.Name = mMSG_COMPANY_LOGO Then
                                                shpObject = shpWork
                                                bolFind = True
                                                Exit For
                                            End If
                                        Next
                                        If bolFind = True Then Exit For
                                    Next
                                    If bolFind = True Then Exit For
                                Next secSection
                            End If
                            If bolFind = False Then
                            Else
                                Select Case intPatternNo
                                    Case 0                              'ヘッダー左  
                                        sgnPresetX = infInp.sgnLeft * 28.8 - shpObject.Width / 2
                                        sgnPresetY = sgnHeaderDistance - objWord.Application.MillimetersToPoints(shpObject.Height) / 1.25
                                    Case 1                              'ヘッダー中央
                                        sgnPresetX = sgnPageWidth / 2 - shpObject.Width * 1.25
                                        sgnPresetY = sgnHeaderDistance - objWord.Application.MillimetersToPoints(shpObject.Height) / 1.25
                                    Case 2                              'ヘッダー右
                                        sgnPresetX = sgnPageWidth - (shpObject.Width * 2)
                                        sgnPresetY = sgnHeaderDistance - objWord.Application.MillimetersToPoints(shpObject.Height) / 1.25
                                    Case 3                              'フッター左
                                        sgnPresetX = infInp.sgnLeft * 28.8 - shpObject.Width / 2
                                        sgnPresetY = sgnPageHeight / 28.8 - sgnFooterDistance + intAlignNo
                                    Case 4                              'フッター中央
                                        sgnPresetX = sgnPageWidth / 2 - shpObject.Width
                                        sgnPresetY = sgnPageHeight / 28.8 - sgnFooterDistance + intAlignNo
                                    Case 5                              'フッター右
                                        sgnPresetX = sgnPageWidth - (shpObject.Width * 2)
                                        sgnPresetY = sgnPageHeight / 28.8 - sgnFooterDistance + intAlignNo
                                End Select
                                shpObject.Left = sgnPresetX
                                shpObject.Top = sgnPresetY
                            End If
                        End If
                    End If
                Else
                    ' Plain text boxes are built as in WordSetHeaderFooter: 200 × 25, zero inner
                    ' margins, no outline.
                    If bolHeader = True Then
                        shpObject = docProgram.Sections(1).Headers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Shapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, sgnPresetX, sgnPresetY, intBoxWidth, intBoxHeight)
                    Else                                                                                            'フッター
                        shpObject = docProgram.Sections(1).Footers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Shapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, sgnPresetX, sgnPresetY, intBoxWidth, intBoxHeight)
                    End If
                    shpObject.Name = strShapeName
                    shpObject.Select()
                    shpObject.TextFrame.TextRange.Text = strMoji.Trim                                            'テキストボックスへ文字設定
                    shpObject.TextFrame.MarginBottom = 0
                    shpObject.TextFrame.MarginLeft = 0
                    shpObject.TextFrame.MarginRight = 0
                    shpObject.TextFrame.MarginTop = 0
                    shpObject.TextFrame.TextRange.Font.Name = piSt.strFontName
                    shpObject.TextFrame.TextRange.Font.Size = piSt.sgnFontSize
                    objWord.Selection.ParagraphFormat.Alignment = intAlign
                    shpObject.Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
                End If
                ' Each entry ends by returning the view to the main document.
                objWord.ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekMainDocument
            Next
        Catch ex As Exception
        End Try
        objWord.ScreenUpdating = True
        Return eRetCode.failed
    End Function

End Class
