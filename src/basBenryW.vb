' Reads and writes settings as small Shift-JIS text files of "KEY:value" lines, with one file each
' for general settings, the logo path, the template file path and the page layout. Each
' pGetSaveSetting* function takes an eGetSave flag. On get, it puts defaults into the ByRef
' argument and then overrides them with whichever keys the file holds. On save, it deletes the old
' file and writes a new one that begins with a dated header. The general and logo files are kept
' in the folder from pGetSettingFolderBENRY, and the template and layout files in the folder from
' pGetSettingFolder. pGetSaveSetting also calls pGetSaveSettingTemplateFile, so the template path
' is loaded and saved with the general settings even though it lives in a separate file.
Option Explicit On
Imports System.IO
Imports System.Text
Imports System.Windows.Forms

Module basBenryW

    '--- メンバ変数 ---' psgn=1/72in
    Public Const psgn変換定数 As Single = 28.8
    ''' <summary>
    ''' This one name is used twice: as the last folder segment in pGetSettingFolderBENRY and as the
    ''' prefix of the general and logo file names. Changing it moves both files, and files saved
    ''' under the old name are no longer found.
    ''' </summary>
    Private mSETTING_BENRY As String = "aldafenBenry" '設定フォルダ名

    '--- Enum
    Public wdSeekMainDocument As Integer = 0
    ''' <summary>
    ''' These are Public variables, not Const, so any code can reassign them. Several hold the same
    ''' value 0 (the paste, pane and four export entries), so a value alone does not show which name
    ''' it came from.
    ''' </summary>
    Public wdSeekCurrentPageHeader As Integer = 9
    Public wdSeekCurrentPageFooter As Integer = 10

    Public wdHeaderFooterPrimary As Integer = 1
    Public wdPasteDefault As Integer = 0
    Public wdPaneNone As Integer = 0
    Public wdFieldEmpty As Integer = -1

    Public wdAlignParagraphLeft As Integer = 0
    Public wdAlignParagraphCenter As Integer = 1
    Public wdAlignParagraphRight As Integer = 2
    Public wdNormalView As Integer = 1
    Public wdOutlineView As Integer = 2
    Public wdPrintView As Integer = 3
    Public wdAlignPageNumberLeft As Integer = 0
    Public wdAlignPageNumberCenter As Integer = 1
    Public wdAlignPageNumberRight As Integer = 2

    Public wdExportOptimizeForPrint As Integer = 0
    Public wdExportAllDocument As Integer = 0
    Public wdExportDocumentContent As Integer = 0
    Public wdExportCreateNoBookmarks As Integer = 0
    Public wdExportFormatPDF As Integer = 17
    Public wdFieldNumPages As Integer = 26
    Public wdFieldFileName As Integer = 29
    Public wdFieldPage As Integer = 33
    Public wdUnderlineSingle As Integer = 1
    Public msoShapeRectangle As Integer = 1
    ''' <summary>
    ''' Int32 is the same type as Integer in VB, so these mix freely with the entries above.
    ''' </summary>
    Public msoTextOrientationDownward As Int32 = 3
    Public msoTextOrientationHorizontal As Int32 = 1
    Public msoTextOrientationHorizontalRotatedFarEast As Int32 = 6
    Public msoTextOrientationMixed As Int32 = -2
    Public msoTextOrientationUpward As Int32 = 2
    Public msoTextOrientationVertical As Int32 = 5
    Public msoTextOrientationVerticalFarEast As Int32 = 4

    '--- Struct
    Public piSt As pinfSetting
    ''' <summary>
    ''' pGetSaveSetting persists only company, user, footer, column width, row height, font size,
    ''' font name and bold, plus strFileTemplate through the separate template file. The computer
    ''' and PC user names and strFileLogo are not read or written by this module's file code.
    ''' </summary>
    Public Structure pinfSetting
        Public strComputerName As String   'メモ.txtファイル名 等
        Public strPCUserName As String     'ユーザー名
        Public strPCUserNameJP As String   '漢字ユーザー名
        Public strCompanyName As String    '会社名
        Public strUserName As String       '利用者
        Public strFooter As String         'フッタ
        Public sgnColW As Single
        Public sgnRowH As Single
        Public sgnFontSize As Single
        Public strFontName As String
        Public strFontBold As String
        Public strFileTemplate As String
        ''' <summary>
        ''' Set True only after the general file has been read to its end. Nothing here sets it back
        ''' to False, so a later failed read leaves an earlier True in place.
        ''' </summary>
        Public bolSettingOK As Boolean
        Public strFileLogo As String
    End Structure
    ''' <summary>
    ''' pGetSaveSettingLayout reads and writes every field except bolChange and strFileLogo. On get,
    ''' only the four margins receive defaults; the header and footer strings and the page format
    ''' keep whatever the caller passed in unless the file supplies them.
    ''' </summary>
    Public Structure pinfSettingLayout
        'ExpSetting
        Public sgnTop As Single
        Public sgnUnder As Single
        Public sgnLeft As Single
        Public sgnRight As Single
        Public strTopL As String
        Public strTopC As String
        Public strTopR As String
        Public strLowL As String
        Public strLowC As String '社外PJ
        Public strLowR As String
        Public strPageFormat As String
        Public bolChange As Boolean
        Public strFileLogo As String
        Public intLogoPar As Integer
    End Structure

    ''' <summary>
    ''' Builds a fixed-name folder under the path from pGetPath2AppData. The general and logo files
    ''' stay here whatever name pGetApp2RouteExecuteName returns.
    ''' </summary>
    Public Function pGetSettingFolderBENRY() As String
        pGetSettingFolderBENRY = pGetPath2AppData() & "\Galratec\" & mSETTING_BENRY
    End Function
    '-------------------------------------------------------------------
    Public Function pGetSettingFolder() As String
        ' Uses the same parent as pGetSettingFolderBENRY, but the last segment is the name from
        ' pGetApp2RouteExecuteName, so the template and layout files are kept apart for each such
        ' name.
        pGetSettingFolder = pGetPath2AppData() & "\Galratec\" & pGetApp2RouteExecuteName()
    End Function
    '-------------------------------------------------------------------
    Public Function pGetSaveSetting(ByVal bolGet As eGetSave,
                                    ByRef rist As pinfSetting) As eRetCode
        '/*機能  : .NETからの初期設定情報を取得する
        '/*返り値: エラーコード
        '/*機能説明: .NETからの初期設定情報を取得する
        '/*履歴  : 1.0  2008.11.26

        pGetSaveSetting = eRetCode.failed
        ' The general file uses the fixed folder. The template call at the end of this function
        ' uses the other folder, and its return value is ignored, so the result here reflects only
        ' the general file.
        Dim strFolder As String = pGetSettingFolderBENRY()
        Dim strFileSN As String
        Dim strBuf As String
        Dim intP As Integer = 0
        Dim strIni As String
        Dim strRes As String = ""
        Dim douV As Double = 0
        Dim strErr As String = ""
        '-----
        strFileSN = pAdd_PathFile(strFolder, mSETTING_BENRY & "_Setting.ini")
        '-----
        If (bolGet = eGetSave.eGet) Then
            '----- default
            rist.strCompanyName = ""
            ' Defaults are set before the file check, so a missing file still yields usable
            ' values, but the return stays failed.
            rist.strUserName = basComm.pGetUserName().Trim
            rist.strFooter = ""
            rist.sgnColW = 3.5
            rist.sgnRowH = 3
            rist.sgnFontSize = 10
            rist.strFontName = "ＭＳ Ｐゴシック"
            rist.strFontBold = ""
            ' Cleared here, then filled again by the template-file call at the end, which on get
            ' sets it to "" first and then to the stored FILE_NAME_TEMPLATE value.
            rist.strFileTemplate = ""
            '-----
            If (System.IO.File.Exists(strFileSN) = True) Then

                ' Reading and writing both use Shift-JIS, so a file saved by hand in another
                ' encoding would have its Japanese text misread.
                Dim srRead As New System.IO.StreamReader(strFileSN, System.Text.Encoding.GetEncoding("Shift-JIS"))

                Try
                    Do
                        strBuf = srRead.ReadLine()
                        ' At end of file ReadLine returns Nothing, and in VB Nothing = "" is True.
                        ' That last pass therefore takes Continue Do, which jumps to the Loop
                        ' Until test and ends the loop. Blank lines are skipped the same way.
                        If (strBuf = "") Then Continue Do
                        intP = InStr(strBuf, ":")
                        If (intP > 0) Then
                            ' The key keeps its colon and the value is everything after the first
                            ' colon, so values may contain colons. For example, "USER_NAME:a:b"
                            ' gives intP = 10, key "USER_NAME:" and value "a:b". The dashed header
                            ' lines have no colon and are skipped.
                            strIni = Mid(strBuf, 1, intP)
                            strRes = Mid(strBuf, intP + 1)
                            ' Converted for every key, text keys and the "# File Make Date:"
                            ' header included, but only the numeric cases use douV.
                            douV = pIn2Number(strRes)

                            ' Keys must match exactly, so a space before the colon stops a line
                            ' from matching. Values are not trimmed. If a key appears twice, the
                            ' later line wins.
                            Select Case strIni
                                Case "COMPANY_NAME:"
                                    rist.strCompanyName = strRes
                                Case "USER_NAME:"
                                    rist.strUserName = strRes
                                Case "FOOTER:"
                                    rist.strFooter = strRes
                                Case "COL_WIDTH:"
                                    ' Values below 3 become 3.5, not 3: 2 gives 3.5, 3 stays 3,
                                    ' and 120 gives 99. The Double is then narrowed into the
                                    ' Single field.
                                    If (douV < 3) Then douV = 3.5
                                    If (douV > 99) Then douV = 99
                                    rist.sgnColW = douV
                                Case "ROW_HEIGHT:"
                                    ' Clamped into 2 to 9: 1 gives 2 and 12 gives 9.
                                    If (douV < 2) Then douV = 2
                                    If (douV > 9) Then douV = 9
                                    rist.sgnRowH = douV
                                Case "FONT_SIZE:"
                                    ' Clamped into 8 to 99: 6 gives 8 and 150 gives 99.
                                    If (douV < 8) Then douV = 8
                                    If (douV > 99) Then douV = 99
                                    rist.sgnFontSize = douV
                                Case "FONT_NAME:"
                                    rist.strFontName = strRes
                                Case "FONT_BOLD:"
                                    ' The value is stored as the raw text.
                                    rist.strFontBold = strRes
                            End Select
                        End If
                    Loop Until strBuf Is Nothing
                    srRead.Close()
                    '
                    rist.bolSettingOK = True
                    ' Reached only after the loop has consumed every line, so a read error leaves
                    ' the result failed and bolSettingOK unchanged.
                    pGetSaveSetting = eRetCode.ok
                Catch ex As Exception
                    strErr = "pGetSaveSetting.Get.で処理エラーがありました."
                    strErr &= vbCrLf & " " & ex.Message
                    strErr &= vbCrLf & "のエラーがありました."
                    ' After a read error, the defaults and any keys read before it remain in rist,
                    ' and the function still returns failed.
                    MessageBox.Show(strErr, "確認", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                Finally
                End Try
            End If
            '
        Else
            '-----
            If (System.IO.File.Exists(strFileSN) = True) Then
                Try
                    ' A failed delete is swallowed here; the existence check below decides what
                    ' happens next.
                    System.IO.File.Delete(strFileSN)
                Catch ex As Exception
                Finally
                End Try
                ' If the old file is still there, for example because it is locked, the function
                ' returns failed without writing, and the previous contents stay on disk.
                If (System.IO.File.Exists(strFileSN) = True) Then Return pGetSaveSetting
            End If
            '-----
            Dim swrite As New System.IO.StreamWriter(strFileSN, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                swrite.WriteLine("------------------------------------------------------")
                ' The header lines are for people. On get, the dashed lines are skipped and the
                ' date line matches no key.
                swrite.WriteLine("# File Make Date:" & Format(Now, "yyyy/MM/dd HH:mm:ss"))
                swrite.WriteLine("------------------------------------------------------")
                ' Trim is called on each string, so none may be Nothing, and leading or trailing
                ' spaces are lost on the round trip.
                swrite.WriteLine("COMPANY_NAME:" & rist.strCompanyName.Trim)
                swrite.WriteLine("USER_NAME:" & rist.strUserName.Trim)
                swrite.WriteLine("FOOTER:" & rist.strFooter.Trim)
                ' The numbers are written unclamped through ToString. They are clamped again only
                ' when read back through pIn2Number on the next get.
                swrite.WriteLine("COL_WIDTH:" & rist.sgnColW.ToString)
                swrite.WriteLine("ROW_HEIGHT:" & rist.sgnRowH.ToString)
                swrite.WriteLine("FONT_SIZE:" & rist.sgnFontSize.ToString)
                swrite.WriteLine("FONT_NAME:" & rist.strFontName.Trim)
                swrite.WriteLine("FONT_BOLD:" & rist.strFontBold.Trim)
                swrite.Close()
                '
                pGetSaveSetting = eRetCode.ok
            Catch ex As Exception
                strErr = "pGetSaveSetting.Save.で処理エラーがありました."
                strErr &= vbCrLf & " " & ex.Message
                strErr &= vbCrLf & "のエラーがありました."
                MessageBox.Show(strErr, "確認", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Finally
                ' Runs on success as well, after the Close inside Try; closing an already closed
                ' writer has no further effect.
                swrite.Close()                  '失敗しても閉じる
            End Try
        End If
        '
        pGetSaveSettingTemplateFile(bolGet, rist.strFileTemplate) '旧式だが機能するので
    End Function
    '-------------------------------------------------------------------
    Public Function pGetSaveSettingFileLogo(ByVal bolGet As eGetSave, ByRef strInOutFileLogo As String) As eRetCode
        '/*機能  : .NETからの初期設定情報を取得する
        '/*返り値: エラーコード
        '/*機能説明: .NETからの初期設定情報を取得する
        '/*履歴  : 1.0  2016.10.30

        pGetSaveSettingFileLogo = eRetCode.failed

        ' Same get and save pattern as pGetSaveSetting, but for a single key in its own file. On
        ' get, the path is cleared to "" and a missing file returns failed with that empty value.
        Dim strFolder As String = pGetSettingFolderBENRY()
        Dim strFileSN As String
        Dim strBuf As String
        Dim intP As Integer = 0
        Dim strIni As String
        Dim strRes As String = ""
        Dim strErr As String = ""
        '-----
        strFileSN = pAdd_PathFile(strFolder, mSETTING_BENRY & "_FileLogo.ini")
        '-----
        If (bolGet = eGetSave.eGet) Then
            '----- default
            strInOutFileLogo = ""
            '-----
            If (System.IO.File.Exists(strFileSN) = False) Then Return pGetSaveSettingFileLogo

            Dim srRead As New System.IO.StreamReader(strFileSN, System.Text.Encoding.GetEncoding("Shift-JIS"))

            Try
                Do
                    strBuf = srRead.ReadLine()
                    If (strBuf = "") Then Continue Do
                    intP = InStr(strBuf, ":")
                    If (intP > 0) Then
                        strIni = Mid(strBuf, 1, intP)
                        ' Splitting at the first colon keeps a drive letter in the value. For
                        ' example, "FILE_LOG:C:\logo.png" gives intP = 9 and value "C:\logo.png".
                        strRes = Mid(strBuf, intP + 1)

                        Select Case strIni
                            ' If the key appears more than once, the last line wins; a file
                            ' without this key still returns ok with "".
                            Case "FILE_LOG:"
                                strInOutFileLogo = strRes
                        End Select
                    End If
                Loop Until strBuf Is Nothing
                srRead.Close()
                '
                pGetSaveSettingFileLogo = eRetCode.ok
            Catch ex As Exception
                strErr = "pGetSaveSettingFileLogo.Get.で処理エラーがありました."
                strErr &= vbCrLf & " " & ex.Message
                strErr &= vbCrLf & "のエラーがありました."
                MessageBox.Show(strErr, "確認", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Finally
            End Try
            '
        Else
            '-----
            If (System.IO.File.Exists(strFileSN) = True) Then
                Try
                    System.IO.File.Delete(strFileSN)
                Catch ex As Exception
                Finally
                End Try
                ' A file that could not be deleted blocks the save and leaves the result failed.
                If (System.IO.File.Exists(strFileSN) = True) Then Return pGetSaveSettingFileLogo
            End If
            '-----
            Dim swrite As New System.IO.StreamWriter(strFileSN, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                swrite.WriteLine("------------------------------------------------------")
                swrite.WriteLine("# File Make Date:" & Format(Now, "yyyy/MM/dd HH:mm:ss"))
                swrite.WriteLine("------------------------------------------------------")
                ' strInOutFileLogo must not be Nothing, because Trim is called on it.
                swrite.WriteLine("FILE_LOG:" & strInOutFileLogo.Trim)
                swrite.Close()
                '
                pGetSaveSettingFileLogo = eRetCode.ok
            Catch ex As Exception
                strErr = "pGetSaveSettingFileLogo.Save.で処理エラーがありました."
                strErr &= vbCrLf & " " & ex.Message
                strErr &= vbCrLf & "のエラーがありました."
                MessageBox.Show(strErr, "確認", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Finally
                swrite.Close()                  '失敗しても閉じる
            End Try
        End If
        '
    End Function
    '-------------------------------------------------------------------
    Public Function pGetSaveSettingTemplateFile(ByVal bolGet As eGetSave, ByRef rTemplateFile As String) As eRetCode
        '/*機能  : .NETからの初期設定情報を取得する
        '/*返り値: エラーコード
        '/*機能説明: .NETからの初期設定情報を取得する
        '/*履歴  : 1.0  2018.11.28

        pGetSaveSettingTemplateFile = eRetCode.failed
        ' Uses the folder named after pGetApp2RouteExecuteName, and the file name prefix comes
        ' from the same call. Besides any direct callers, pGetSaveSetting calls this on both get
        ' and save.
        Dim strFolder As String = pGetSettingFolder()
        Dim strFileSN As String
        Dim strBuf As String
        Dim intP As Integer = 0
        Dim strIni As String
        Dim strRes As String = ""
        Dim strErr As String = ""
        '-----
        strFileSN = pAdd_PathFile(strFolder, pGetApp2RouteExecuteName() & "_SettingTeplateW.ini")
        '-----
        If (bolGet = eGetSave.eGet) Then
            '----- default
            rTemplateFile = ""
            '-----
            If (System.IO.File.Exists(strFileSN) = False) Then Return pGetSaveSettingTemplateFile

            Dim srRead As New System.IO.StreamReader(strFileSN, System.Text.Encoding.GetEncoding("Shift-JIS"))

            Try
                Do
                    strBuf = srRead.ReadLine()
                    If (strBuf = "") Then Continue Do
                    intP = InStr(strBuf, ":")
                    If (intP > 0) Then
                        strIni = Mid(strBuf, 1, intP)
                        strRes = Mid(strBuf, intP + 1)

                        Select Case strIni
                            ' The value is taken after the first colon, so a full path with a
                            ' drive letter survives intact.
                            Case "FILE_NAME_TEMPLATE:"
                                rTemplateFile = strRes
                        End Select
                    End If
                Loop Until strBuf Is Nothing
                srRead.Close()
                '
                pGetSaveSettingTemplateFile = eRetCode.ok
            Catch ex As Exception
                strErr = "pGetSaveSettingTemplateFile.Get.で処理エラーがありました."
                strErr &= vbCrLf & " " & ex.Message
                strErr &= vbCrLf & "のエラーがありました."
                MessageBox.Show(strErr, "確認", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Finally
            End Try
            '
        Else
            '-----
            If (System.IO.File.Exists(strFileSN) = True) Then
                Try
                    System.IO.File.Delete(strFileSN)
                Catch ex As Exception
                Finally
                End Try
                ' Returns failed without writing if the old file could not be removed.
                If (System.IO.File.Exists(strFileSN) = True) Then Return pGetSaveSettingTemplateFile
            End If
            '-----
            Dim swrite As New System.IO.StreamWriter(strFileSN, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                swrite.WriteLine("------------------------------------------------------")
                swrite.WriteLine("# File Make Date:" & Format(Now, "yyyy/MM/dd HH:mm:ss"))
                swrite.WriteLine("------------------------------------------------------")
                ' Trim is called on rTemplateFile, so it must not be Nothing. When reached from
                ' pGetSaveSetting, rist.strFileTemplate needs a value before a save.
                swrite.WriteLine("FILE_NAME_TEMPLATE:" & rTemplateFile.Trim)
                swrite.Close()
                '
                pGetSaveSettingTemplateFile = eRetCode.ok
            Catch ex As Exception
                strErr = "pGetSaveSettingTemplateFile.Save.で処理エラーがありました."
                strErr &= vbCrLf & " " & ex.Message
                strErr &= vbCrLf & "のエラーがありました."
                MessageBox.Show(strErr, "確認", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Finally
                swrite.Close()                  '失敗しても閉じる
            End Try
        End If
        '
    End Function
    '-------------------------------------------------------------------
    Public Function pGetSaveSettingLayout(ByVal bolGet As eGetSave,
                                    ByRef rPs As pinfSettingLayout) As eRetCode
        '/*機能  : .NETからの初期設定情報を取得する
        '/*返り値: エラーコード
        '/*機能説明: .NETからの初期設定情報を取得する
        '/*履歴  : 1.0  2019.2.22

        pGetSaveSettingLayout = eRetCode.failed
        ' Uses the same per-name folder as the template file, with a file name ending in
        ' "_SettingPint.ini".
        Dim strFolder As String = pGetSettingFolder()
        Dim strFileSN As String
        Dim strBuf As String
        Dim intP As Integer = 0
        Dim strIni As String
        Dim strRes As String = ""
        Dim douV As Double = 0
        Dim strErr As String = ""
        '-----
        strFileSN = pAdd_PathFile(strFolder, pGetApp2RouteExecuteName() & "_SettingPint.ini")
        '-----
        If (bolGet = eGetSave.eGet) Then
            '----- default
            rPs.sgnTop = 2
            ' Only the four margins get defaults (2, 1.5, 0.5, 0.5). A missing file returns failed
            ' with just these set, and all other fields keep the caller's values.
            rPs.sgnUnder = 1.5
            rPs.sgnLeft = 0.5
            rPs.sgnRight = 0.5
            '-----
            If (System.IO.File.Exists(strFileSN) = False) Then Return pGetSaveSettingLayout

            Dim srRead As New System.IO.StreamReader(strFileSN, System.Text.Encoding.GetEncoding("Shift-JIS"))

            Try
                Do
                    strBuf = srRead.ReadLine()
                    If (strBuf = "") Then Continue Do
                    intP = InStr(strBuf, ":")
                    If (intP > 0) Then
                        strIni = Mid(strBuf, 1, intP)
                        strRes = Mid(strBuf, intP + 1)
                        ' Converted for every key; only the margin and LOGO_PAR cases use douV.
                        douV = pIn2Number(strRes)

                        Select Case strIni
                            Case "TOP:"
                                ' A zero or negative top becomes 1, not the default 2: "TOP:0" and
                                ' "TOP:-3" both give 1. The under margin below follows the same
                                ' rule. Neither has an upper bound.
                                If (douV <= 0) Then douV = 1
                                rPs.sgnTop = douV
                            Case "UNDER:"
                                If (douV <= 0) Then douV = 1
                                rPs.sgnUnder = douV
                            Case "LEFT:"
                                ' A zero or negative left or right margin becomes 0.5, the same as
                                ' the default.
                                If (douV <= 0) Then douV = 0.5
                                rPs.sgnLeft = douV
                            Case "RIGHT:"
                                If (douV <= 0) Then douV = 0.5
                                rPs.sgnRight = douV
                            Case "TOP_LEFT:"
                                rPs.strTopL = strRes
                            Case "TOP_CENTER:"
                                rPs.strTopC = strRes
                            Case "TOP_RIGHT:"
                                rPs.strTopR = strRes
                            Case "LOW_LEFT:"
                                rPs.strLowL = strRes
                            Case "LOW_CENTER:"
                                rPs.strLowC = strRes
                            Case "LOW_RIGHT:"
                                rPs.strLowR = strRes
                            Case "PAGE_FORMAT:"
                                ' An empty value leaves strPageFormat as it was before the call.
                                If (strRes.Length = 0) Then
                                    'default
                                Else
                                    rPs.strPageFormat = strRes
                                End If
                            Case "LOGO_PAR:"
                                ' Only exactly 0 becomes 100; negative values are kept. The Double
                                ' is narrowed to Integer with rounding to even, so 50.5 gives 50
                                ' and 51.5 gives 52.
                                If (douV = 0) Then douV = 100
                                rPs.intLogoPar = douV
                        End Select
                    End If
                Loop Until strBuf Is Nothing
                srRead.Close()
                '
                pGetSaveSettingLayout = eRetCode.ok
            Catch ex As Exception
                strErr = "pGetSaveSettingLayout.Get.で処理エラーがありました."
                strErr &= vbCrLf & " " & ex.Message
                strErr &= vbCrLf & "のエラーがありました."
                ' After a read error, rPs holds the defaults plus any keys read before it, and the
                ' result stays failed.
                MessageBox.Show(strErr, "確認", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Finally
            End Try
            '
        Else
            '-----
            If (System.IO.File.Exists(strFileSN) = True) Then
                Try
                    System.IO.File.Delete(strFileSN)
                Catch ex As Exception
                Finally
                End Try
                ' A locked or undeletable file stops the save with failed, and the old file
                ' remains.
                If (System.IO.File.Exists(strFileSN) = True) Then Return pGetSaveSettingLayout
            End If
            '-----
            Dim swrite As New System.IO.StreamWriter(strFileSN, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                swrite.WriteLine("------------------------------------------------------")
                swrite.WriteLine("# File Make Date:" & Format(Now, "yyyy/MM/dd HH:mm:ss"))
                swrite.WriteLine("------------------------------------------------------")
                ' The margins are written as they stand; the zero and negative replacements happen
                ' only on read.
                swrite.WriteLine("TOP:" & rPs.sgnTop.ToString)
                swrite.WriteLine("UNDER:" & rPs.sgnUnder.ToString)
                swrite.WriteLine("LEFT:" & rPs.sgnLeft.ToString)
                swrite.WriteLine("RIGHT:" & rPs.sgnRight.ToString)
                ' Every header and footer string must be non-Nothing, because Trim is called on
                ' each. The page format is written as is: its items (" ? ", " ? / ? ") begin and
                ' end with a space, and the dialog's list only takes them back whole.
                swrite.WriteLine("TOP_LEFT:" & rPs.strTopL.Trim)
                swrite.WriteLine("TOP_CENTER:" & rPs.strTopC.Trim)
                swrite.WriteLine("TOP_RIGHT:" & rPs.strTopR.Trim)
                swrite.WriteLine("LOW_LEFT:" & rPs.strLowL.Trim)
                swrite.WriteLine("LOW_CENTER:" & rPs.strLowC.Trim)
                swrite.WriteLine("LOW_RIGHT:" & rPs.strLowR.Trim)
                swrite.WriteLine("PAGE_FORMAT:" & rPs.strPageFormat)
                ' Written as a whole number; a value of 0 is read back as 100.
                swrite.WriteLine("LOGO_PAR:" & rPs.intLogoPar.ToString)
                swrite.Close()
                '
                pGetSaveSettingLayout = eRetCode.ok
            Catch ex As Exception
                strErr = "pGetSaveSettingLayout.Save.で処理エラーがありました."
                strErr &= vbCrLf & " " & ex.Message
                strErr &= vbCrLf & "のエラーがありました."
                MessageBox.Show(strErr, "確認", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Finally
                swrite.Close()                  '失敗しても閉じる
            End Try
        End If

    End Function
End Module
