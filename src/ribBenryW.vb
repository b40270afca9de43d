' Ribbon handlers for a Word add-in. On load, the ribbon either disables its mnuBenry menu when
' pNGDomainTOA(True) returns True, or fills piSt through pGetSaveSetting. Each later click acts on
' the active Word window or document. The layout and setting items open modal forms, and the
' header and footer items move editing into the current page's header or footer. The PDF and
' folder items derive paths from the active document's FullName and stop with a warning for a
' document that has no folder yet.
Imports Word = Microsoft.Office.Interop.Word

Public Class ribBenryW

    Private Sub ribBenryW_Load(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonUIEventArgs) Handles Me.Load
        Dim IsMove As Boolean = False
        IsMove = pNGDomainTOA(True)
        If IsMove Then
            ' Exit Sub also skips pGetSaveSetting, so when the menu is disabled this handler never
            ' fills piSt.
            Me.mnuBenry.Enabled = False
            Exit Sub
        End If

        pGetSaveSetting(eGetSave.eGet, piSt)
    End Sub

    Private Sub mnuSetMarginString_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles mnuSetMarginString.Click
        Dim frmLayoyt As New frmLayoytW()
        frmLayoyt.ShowDialog()
        ' WinForms does not dispose a form shown with ShowDialog when it closes, so Dispose is
        ' called once the dialog returns.
        frmLayoyt.Dispose()
    End Sub

    Private Sub mnuSetting_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles mnuSetting.Click
        Dim frmSetting As New frmSettingW()
        frmSetting.ShowDialog()
        frmSetting.Dispose()
    End Sub

    Private Sub mnuHeader_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles mnuHeader.Click
        Try
            Dim objWordApp As Word.Application = Globals.ThisAddIn.Application
            ' Normal and Outline views have no page header to seek into, so they are switched to
            ' Print Layout first; any other view type is left unchanged.
            If objWordApp.ActiveWindow.ActivePane.View.Type = wdNormalView Or _
               objWordApp.ActiveWindow.ActivePane.View.Type = wdOutlineView Then
                objWordApp.ActiveWindow.ActivePane.View.Type = wdPrintView
            End If

            ' SeekView moves the insertion point into the header of the page holding the current
            ' selection.
            objWordApp.ActiveWindow.ActivePane.View.SeekView = wdSeekCurrentPageHeader
        Catch ex As Exception

        End Try
    End Sub

    Private Sub mnuFooter_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles mnuFooter.Click
        Try
            Dim objWordApp As Word.Application = Globals.ThisAddIn.Application
            If objWordApp.ActiveWindow.ActivePane.View.Type = wdNormalView Or _
               objWordApp.ActiveWindow.ActivePane.View.Type = wdOutlineView Then
                objWordApp.ActiveWindow.ActivePane.View.Type = wdPrintView
            End If

            ' Same view switch as the header item, but seeks the current page's footer.
            objWordApp.ActiveWindow.ActivePane.View.SeekView = wdSeekCurrentPageFooter
        Catch ex As Exception

        End Try
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles mnuHelp.Click
        Dim PDFFileName As String = "http://help.example/files/BENRYW.pdf"

        Try
            ' Process.Start passes the address to the shell, which opens it with the default
            ' handler.
            System.Diagnostics.Process.Start(PDFFileName)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub mnuPDF_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles mnuPDF.Click
        Dim FilePath As String = ""
        Dim FileName As String = ""
        Dim PDFFileName As String = ""
        Dim PDFFilePath As String = ""
        Dim MsgBoxRet As MsgBoxResult = vbNo
        Dim wMsg As String = ""
        Dim IsRet As Boolean = False

        Dim objWordApp As Word.Application = Globals.ThisAddIn.Application
        Try
            ' A document that has never been saved has no folder in its FullName, so FilePath
            ' comes back empty and the check below stops with a warning.
            FilePath = pGetFilePathName2PathNameNet(objWordApp.ActiveDocument.FullName)
            FileName = pGetFilePathName2FileNameNet(objWordApp.ActiveDocument.FullName)
            If FilePath.Length = 0 Then
                wMsg = "この文書は保存されていません."
                wMsg += vbCrLf + " File : " + FileName
                MessageBox.Show(wMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' The PDF sits beside the document under the same base name, e.g. C:\docs\Report.docx
            ' gives C:\docs\Report.pdf.
            PDFFileName = pGetFileName2NoExtendNet(FileName) + ".pdf"
            PDFFilePath = pAdd_PathFileNet(FilePath, PDFFileName)
            ' eRetCode.failed is read as "no such file", which is the only state that allows
            ' export.
            pRetVal = pChk_File(PDFFilePath)
            If pRetVal = eRetCode.failed Then
                IsRet = True
            Else
                wMsg = "既にPDFファイルが存在します."
                wMsg += vbCrLf & "削除してもよいですか?"
                MsgBoxRet = MessageBox.Show(wMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If MsgBoxRet = vbNo Then
                    Exit Sub
                End If
                ' The file is checked again after deletion, because export runs only when the PDF
                ' is really gone; if it remains, IsRet stays False.
                pFileDelete(PDFFilePath, "")
                pRetVal = pChk_File(PDFFilePath)
                If pRetVal = eRetCode.failed Then
                    IsRet = True
                Else
                    wMsg = "PDFファイルの削除に失敗しました."
                    MessageBox.Show(wMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If

            If IsRet = False Then
                Exit Sub
            End If

            ' Exports the whole document as content only, without opening the result. The call
            ' includes document properties and structure tags, creates no bookmarks, and does not
            ' request PDF/A. The 1,1 page range only matters for a from-to range.
            objWordApp.ActiveDocument.ExportAsFixedFormat(PDFFilePath, _
                                                          wdExportFormatPDF, False, _
                                                          wdExportOptimizeForPrint, wdExportAllDocument, 1, 1, _
                                                          wdExportDocumentContent, _
                                                          True, True, wdExportCreateNoBookmarks, True, True, False)
        Catch ex As Exception
            ' Any exception from the path helpers, deletion or export ends here, and its message
            ' is appended to the warning.
            wMsg = "PDF出力でエラーがありました."
            wMsg += vbCrLf & " " & ex.Message
            MessageBox.Show(wMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub mnuFolder_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles mnuFolder.Click
        Dim FilePath As String = ""
        Dim FileName As String = ""
        Dim wMsg As String = ""

        Dim objWordApp As Word.Application = Globals.ThisAddIn.Application
        Try
            FilePath = pGetFilePathName2PathNameNet(objWordApp.ActiveDocument.FullName)
            FileName = pGetFilePathName2FileNameNet(objWordApp.ActiveDocument.FullName)
            If FilePath.Length = 0 Then
                wMsg = "この文書は保存されていません."
                wMsg += vbCrLf + " File : " + FileName
                MessageBox.Show(wMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Opens the document's folder through pOpenExplorer; the file name itself is not
            ' passed.
            pOpenExplorer(FilePath)
        Catch ex As Exception
        End Try
    End Sub
End Class
