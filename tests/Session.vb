Imports System.Reflection
Imports Microsoft.Office.Tools.Ribbon
Imports Word = Microsoft.Office.Interop.Word

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One run of the add-in as Word and a user drive it: a stand-in Word with a document open, the
''' add-in loaded through the host's own path, menu items clicked, dialogs worked while they are
''' shown, and message boxes read and answered. Settings start empty under XDG_CONFIG_HOME; Explorer
''' is a script that logs the folder it is asked to open.
''' </summary>
Friend Class Session
    Friend Shared ReadOnly Scratch As String = Path.Combine(Path.GetTempPath(), "priteTor.Tests")
    Friend Shared ReadOnly DocFolder As String = Path.Combine(Scratch, "docs")
    Private Shared ReadOnly ExplorerLog As String = Path.Combine(Scratch, "explorer.log")
    Friend ReadOnly Word As New Word.Application()
    Friend Ribbons As RibbonBase()
    ''' <summary>The texts of the message boxes shown, in order.</summary>
    Friend ReadOnly Messages As New List(Of String)
    ''' <summary>The buttons to answer the coming message boxes with ("Yes", "No"); else the first.</summary>
    Friend ReadOnly Answers As New Queue(Of String)
    ''' <summary>The file dialogs shown (each cancelled): their starting folder and file name.</summary>
    Friend ReadOnly FileDialogs As New List(Of String())

    Shared Sub New()
        Directory.CreateDirectory("C:")
        Dim bin As String = Path.Combine(Scratch, "bin")
        Directory.CreateDirectory(bin)
        File.WriteAllText(Path.Combine(bin, "explorer.exe"), "#!/bin/sh" & vbLf & "printf '%s\n' ""$*"" >> '" & ExplorerLog & "'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(bin, "explorer.exe")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    ''' <summary>A document of that name (Nothing: an unsaved one) in a fresh folder, no settings.</summary>
    Friend Sub New(Optional ByVal docName As String = "report.docx")
        Dim strGalratec As String = Path.Combine(pGetPath2AppData(), "Galratec")
        If Directory.Exists(strGalratec) Then Directory.Delete(strGalratec, True)
        If Directory.Exists(DocFolder) Then Directory.Delete(DocFolder, True)
        Directory.CreateDirectory(DocFolder)
        File.Delete(ExplorerLog)
        If docName Is Nothing Then
            Word.Documents.Add()
        Else
            File.WriteAllText(Path.Combine(DocFolder, docName), "本文です.")
            Word.Documents.Open(Path.Combine(DocFolder, docName))
        End If
    End Sub

    ''' <summary>Loads the add-in as the host does.</summary>
    Friend Function Load() As Session
        Ribbons = WordHost.WordHost.LoadAddIn(Word)
        Return Me
    End Function

    Friend ReadOnly Property Doc As Word.Document
        Get
            Return Word.ActiveDocument
        End Get
    End Property

    ''' <summary>Writes a settings file as the add-in would find it (Shift-JIS, KEY:value lines).</summary>
    Friend Shared Sub WriteSettings(ByVal strFolder As String, ByVal strName As String, ParamArray lines As String())
        Directory.CreateDirectory(strFolder)
        File.WriteAllLines(pAdd_PathFile(strFolder, strName), lines, Text.Encoding.GetEncoding("Shift-JIS"))
    End Sub

    Friend Shared Function ReadSettings(ByVal strFolder As String, ByVal strName As String) As String()
        Return File.ReadAllLines(pAdd_PathFile(strFolder, strName), Text.Encoding.GetEncoding("Shift-JIS"))
    End Function

    ''' <summary>A JPEG of that many pixels at 96 dpi (so 3/4 as many points) in the document folder.</summary>
    Friend Shared Function MakeJpg(ByVal name As String, ByVal width As Integer, ByVal height As Integer) As String
        Dim strFile As String = Path.Combine(DocFolder, name)
        Using bmp As New Drawing.Bitmap(width, height)
            bmp.Save(strFile, Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Return strFile
    End Function

    ''' <summary>Clicks the menu item with that label; drive works the dialog it opens.</summary>
    Friend Sub Click(ByVal label As String, Optional ByVal drive As Action(Of Form) = Nothing)
        Dim item = WordHost.WordHost.MenuItems(Ribbons).First(Function(i) i.Button.Label = label)
        Assert.True(item.Enabled, label & " is disabled")
        Run(AddressOf item.Button.PerformClick, drive)
    End Sub

    ''' <summary>Runs act. Meanwhile message boxes are read and answered, and the first dialog it
    ''' shows is driven once it has loaded, then closed if drive left it open.</summary>
    Friend Sub Run(ByVal act As Action, Optional ByVal drive As Action(Of Form) = Nothing)
        Dim driven As Boolean = drive Is Nothing
        Dim failure As Exception = Nothing
        Dim answered As New HashSet(Of Form)
        Dim tmr As New Timer() With {.Interval = 30}
        AddHandler tmr.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If f.GetType().Name = "MessageBoxForm" Then
                        If Not answered.Add(f) Then Continue For
                        Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                        Dim answer As String = If(Answers.Count > 0, Answers.Dequeue(), Nothing)
                        f.Controls.OfType(Of Button)().First(Function(b) answer Is Nothing OrElse b.Text = answer).PerformClick()
                    ElseIf f.GetType().Name = "DialogForm" Then
                        If Not answered.Add(f) Then Continue For
                        Dim dlgFile As FileDialog = f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                        FileDialogs.Add({dlgFile.InitialDirectory, dlgFile.FileName})
                        f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Cancel").PerformClick()
                    ElseIf Not driven AndAlso f.Modal AndAlso f.Visible AndAlso HasLoaded(f) Then
                        driven = True
                        Dim dlg As Form = f
                        dlg.BeginInvoke(New MethodInvoker(
                            Sub()
                                Try
                                    drive(dlg)
                                Catch ex As Exception
                                    failure = ex
                                End Try
                                If Not dlg.IsDisposed AndAlso dlg.Visible Then dlg.Close()
                            End Sub))
                    End If
                Next
            End Sub
        tmr.Start()
        Try
            act()
        Finally
            tmr.Stop()
            tmr.Dispose()
        End Try
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        Assert.True(driven, "no dialog was shown")
    End Sub

    ''' <summary>The dialog's Shown has run to its end (it loads the settings, calling DoEvents on
    ''' the way, and marks itself in mbolShown).</summary>
    Private Shared Function HasLoaded(ByVal f As Form) As Boolean
        Dim fldShown As FieldInfo = f.GetType().GetField("mbolShown", BindingFlags.NonPublic Or BindingFlags.Instance)
        If fldShown Is Nothing OrElse Not CBool(fldShown.GetValue(f)) Then Return False
        Return Not New StackTrace().GetFrames().Any(Function(fr) fr.GetMethod().Name.EndsWith("_Shown"))
    End Function

    ''' <summary>The folders Explorer was asked to open, waiting a little for the script.</summary>
    Friend Shared Function ExplorerOpened() As String()
        For i As Integer = 1 To 100
            If File.Exists(ExplorerLog) Then Return File.ReadAllLines(ExplorerLog)
            Threading.Thread.Sleep(50)
        Next
        Return New String() {}
    End Function

    ''' <summary>Raises a control's event as Windows does, through its protected On... method.</summary>
    Friend Shared Sub Raise(ByVal ctl As Control, ByVal strEvent As String, ByVal e As EventArgs)
        GetType(Control).GetMethod("On" & strEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {e})
    End Sub

    ''' <summary>Presses a key in a dialog as Windows does: the form sees it first only with
    ''' KeyPreview on.</summary>
    Friend Shared Sub Press(ByVal f As Form, ByVal key As Keys)
        If f.KeyPreview Then Raise(f, "KeyDown", New KeyEventArgs(key))
    End Sub

    ''' <summary>Drops files (or, with a DataObject, any data) on a control as Windows does: nothing
    ''' reaches a control that does not allow drops, and the drop follows a DragEnter that accepted it.</summary>
    Friend Shared Sub Drop(ByVal ctl As Control, ParamArray files As String())
        Drop(ctl, New DataObject(DataFormats.FileDrop, files))
    End Sub

    Friend Shared Sub Drop(ByVal ctl As Control, ByVal data As DataObject)
        If Not ctl.AllowDrop Then Return
        Dim e As New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy Or DragDropEffects.Move, DragDropEffects.None)
        Raise(ctl, "DragEnter", e)
        If e.Effect = DragDropEffects.None Then Return
        Raise(ctl, "DragDrop", New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy Or DragDropEffects.Move, e.Effect))
    End Sub
End Class
