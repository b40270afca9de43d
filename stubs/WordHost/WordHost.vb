' STAND-IN, not Word: a small host that does Word's part for the add-in and no more. It opens the
' document named on its command line as the active document (none: an unsaved "Document1"), loads
' the add-in as Word's add-in runtime would, and shows one window: the ribbon menu's items as
' buttons in menu order, and the active document's state as text, refreshed after each click.
Imports System.Text
Imports Microsoft.Office.Tools.Ribbon
Imports Word = Microsoft.Office.Interop.Word

Public Module WordHost
    <STAThread()>
    Public Sub Main(ByVal args As String())
        Application.EnableVisualStyles()
        Dim app As New Word.Application()
        If args.Length > 0 Then app.Documents.Open(args(0)) Else app.Documents.Add()
        Application.Run(New frmHost(app, LoadAddIn(app)))
    End Sub

    ''' <summary>Loads the add-in as Word's runtime does: creates ThisAddIn with the running Word and
    ''' the factory, takes its ribbons and raises their Load.</summary>
    Public Function LoadAddIn(ByVal app As Word.Application) As RibbonBase()
        Dim addIn As New priteTor.ThisAddIn(app, New Microsoft.Office.Tools.Word.ApplicationFactory())
        Dim ribbons As RibbonBase() = addIn.CreateRibbonObjects()
        For Each rib As RibbonBase In ribbons
            rib.PerformLoad()
        Next
        Return ribbons
    End Function

    ''' <summary>Every menu item of the ribbons in menu order, with whether it can be used (not
    ''' when its menu is disabled).</summary>
    Public Function MenuItems(ByVal ribbons As RibbonBase()) As List(Of MenuItem)
        Dim items As New List(Of MenuItem)
        For Each rib As RibbonBase In ribbons
            For Each tab As RibbonTab In rib.Tabs
                For Each grp As RibbonGroup In tab.Groups
                    For Each ctl As RibbonControl In grp.Items
                        Dim menu As RibbonMenu = TryCast(ctl, RibbonMenu)
                        If menu Is Nothing Then Continue For
                        For Each btn As RibbonButton In menu.Items.OfType(Of RibbonButton)()
                            items.Add(New MenuItem With {.Menu = menu, .Button = btn, .Enabled = menu.Enabled AndAlso btn.Enabled})
                        Next
                    Next
                Next
            Next
        Next
        Return items
    End Function

    ''' <summary>The active document's state as text.</summary>
    Public Function Describe(ByVal app As Word.Application) As String
        Dim sb As New StringBuilder()
        Dim doc As Word.Document = app.ActiveDocument
        Dim ps As Word.PageSetup = doc.PageSetup
        sb.AppendLine("Document: " & doc.FullName)
        sb.AppendLine(String.Format("Page: {0} x {1}  margins top {2} bottom {3} left {4} right {5}  header {6} footer {7}",
                                    ps.PageWidth, ps.PageHeight, ps.TopMargin, ps.BottomMargin, ps.LeftMargin, ps.RightMargin, ps.HeaderDistance, ps.FooterDistance))
        Dim view As Word.View = doc.ActiveWindow.ActivePane.View
        sb.AppendLine("View: " & view.Type.ToString() & "  SeekView: " & view.SeekView.ToString())
        Dim intSection As Integer = 0
        For Each sec As Word.Section In doc.Sections
            intSection += 1
            For Each hf As Word.HeaderFooter In sec.Headers.Concat(sec.Footers)
                sb.AppendFormat("Section {0} {1} {2}: ""{3}"" {4} underline {5}", intSection, If(hf.IsHeader, "header", "footer"), hf.Index,
                                hf.Range.Text, hf.Range.ParagraphFormat.Alignment, hf.Range.Underline)
                For Each pn As Word.PageNumber In hf.PageNumbers
                    sb.AppendFormat("  page number (alignment {0})", pn.Alignment)
                Next
                sb.AppendLine()
            Next
        Next
        For Each shp As Word.Shape In doc.Sections(1).Headers(1).Shapes
            sb.AppendFormat("Shape ""{0}"" in {1} {2}: ", shp.Name, If(shp.Anchor.IsHeader, "header", "footer"), shp.Anchor.Index)
            If shp.PictureFile Is Nothing Then
                sb.AppendFormat("""{0}"" {1}", shp.TextFrame.TextRange.Text, shp.TextFrame.TextRange.ParagraphFormat.Alignment)
            Else
                sb.Append("picture " & shp.PictureFile)
            End If
            sb.AppendFormat("  at ({0}, {1}) size {2} x {3}", shp.Left, shp.Top, shp.Width, shp.Height).AppendLine()
        Next
        For Each strFile As String In doc.ExportedFiles
            sb.AppendLine("Exported: " & strFile)
        Next
        Return sb.ToString()
    End Function
End Module

Public Class MenuItem
    Public Menu As RibbonMenu
    Public Button As RibbonButton
    Public Enabled As Boolean
End Class

''' <summary>The host's one window.</summary>
Public Class frmHost
    Inherits Form
    Private ReadOnly mApp As Word.Application
    Public ReadOnly txtState As New TextBox()

    Public Sub New(ByVal app As Word.Application, ByVal ribbons As RibbonBase())
        mApp = app
        Text = "WordHost (stand-in for Word)"
        Size = New Size(900, 600)
        Dim panMenu As New FlowLayoutPanel() With {.Dock = DockStyle.Left, .Width = 190, .FlowDirection = FlowDirection.TopDown}
        Dim menu As RibbonMenu = Nothing
        For Each item As MenuItem In MenuItems(ribbons)
            If item.Menu IsNot menu Then
                menu = item.Menu
                panMenu.Controls.Add(New Label() With {.Text = menu.Label, .Width = 180, .TextAlign = ContentAlignment.MiddleCenter})
            End If
            Dim btn As RibbonButton = item.Button
            Dim cmd As New Button() With {.Text = btn.Label, .Width = 180, .Height = 30, .Enabled = item.Enabled, .Name = btn.Name}
            AddHandler cmd.Click, Sub()
                                      btn.PerformClick()
                                      ShowState()
                                  End Sub
            panMenu.Controls.Add(cmd)
        Next
        txtState.Multiline = True
        txtState.ReadOnly = True
        txtState.ScrollBars = ScrollBars.Both
        txtState.WordWrap = False
        txtState.Dock = DockStyle.Fill
        Controls.Add(txtState)
        Controls.Add(panMenu)
        ShowState()
    End Sub

    Private Sub ShowState()
        txtState.Lines = Describe(mApp).Split({vbCrLf, vbLf}, StringSplitOptions.None)
        txtState.Select(0, 0)
    End Sub
End Class
