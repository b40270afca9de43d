Partial Class ribBenryW
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Windows.Forms クラス コンポーザー デザイナーでの使用が必要です。
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New(Globals.Factory.GetRibbonFactory())

        'この呼び出しは、Windows.Forms フォーム デザイナーで必要です。
        Me.InitializeComponent()

    End Sub

    'コンポーネントがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Overloads Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Tab1 = Me.Factory.CreateRibbonTab
        Me.mnuMain = Me.Factory.CreateRibbonGroup
        Me.mnuBenry = Me.Factory.CreateRibbonMenu
        Me.mnuSetMarginString = Me.Factory.CreateRibbonButton
        Me.Separator1 = Me.Factory.CreateRibbonSeparator
        Me.mnuHeader = Me.Factory.CreateRibbonButton
        Me.mnuFooter = Me.Factory.CreateRibbonButton
        Me.mnuPDF = Me.Factory.CreateRibbonButton
        Me.mnuFolder = Me.Factory.CreateRibbonButton
        Me.Separator2 = Me.Factory.CreateRibbonSeparator
        Me.mnuSetting = Me.Factory.CreateRibbonButton
        Me.Separator3 = Me.Factory.CreateRibbonSeparator
        Me.mnuHelp = Me.Factory.CreateRibbonButton
        Me.Tab1.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tab1
        '
        Me.Tab1.ControlId.ControlIdType = Microsoft.Office.Tools.Ribbon.RibbonControlIdType.Office
        Me.Tab1.Groups.Add(Me.mnuMain)
        Me.Tab1.Label = "TabAddIns"
        Me.Tab1.Name = "Tab1"
        '
        'mnuMain
        '
        Me.mnuMain.Items.Add(Me.mnuBenry)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Tag = "べんりー"
        '
        'mnuBenry
        '
        Me.mnuBenry.Items.Add(Me.mnuSetMarginString)
        Me.mnuBenry.Items.Add(Me.Separator1)
        Me.mnuBenry.Items.Add(Me.mnuHeader)
        Me.mnuBenry.Items.Add(Me.mnuFooter)
        Me.mnuBenry.Items.Add(Me.mnuPDF)
        Me.mnuBenry.Items.Add(Me.mnuFolder)
        Me.mnuBenry.Items.Add(Me.Separator2)
        Me.mnuBenry.Items.Add(Me.mnuSetting)
        Me.mnuBenry.Items.Add(Me.Separator3)
        Me.mnuBenry.Items.Add(Me.mnuHelp)
        Me.mnuBenry.Label = "べんりー"
        Me.mnuBenry.Name = "mnuBenry"
        '
        'mnuSetMarginString
        '
        Me.mnuSetMarginString.Image = My.Resources.Resources.compstui_45
        Me.mnuSetMarginString.Label = "文字/余白設定"
        Me.mnuSetMarginString.Name = "mnuSetMarginString"
        Me.mnuSetMarginString.ShowImage = True
        '
        'Separator1
        '
        Me.Separator1.Name = "Separator1"
        '
        'mnuHeader
        '
        Me.mnuHeader.Label = "ヘッダー編集"
        Me.mnuHeader.Name = "mnuHeader"
        Me.mnuHeader.ShowImage = True
        '
        'mnuFooter
        '
        Me.mnuFooter.Label = "フッター編集"
        Me.mnuFooter.Name = "mnuFooter"
        Me.mnuFooter.ShowImage = True
        '
        'mnuPDF
        '
        Me.mnuPDF.Label = "PDF出力"
        Me.mnuPDF.Name = "mnuPDF"
        Me.mnuPDF.ShowImage = True
        '
        'mnuFolder
        '
        Me.mnuFolder.Label = "文書フォルダを開く"
        Me.mnuFolder.Name = "mnuFolder"
        Me.mnuFolder.ShowImage = True
        '
        'Separator2
        '
        Me.Separator2.Name = "Separator2"
        '
        'mnuSetting
        '
        Me.mnuSetting.Image = My.Resources.Resources.compstui_46
        Me.mnuSetting.Label = "設定"
        Me.mnuSetting.Name = "mnuSetting"
        Me.mnuSetting.ShowImage = True
        '
        'Separator3
        '
        Me.Separator3.Name = "Separator3"
        '
        'mnuHelp
        '
        Me.mnuHelp.Label = "ヘルプ(インターネット接続)"
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.ShowImage = True
        '
        'ribBenryW
        '
        Me.Name = "ribBenryW"
        Me.RibbonType = "Microsoft.Word.Document"
        Me.Tabs.Add(Me.Tab1)
        Me.Tab1.ResumeLayout(False)
        Me.Tab1.PerformLayout()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Tab1 As Microsoft.Office.Tools.Ribbon.RibbonTab
    Friend WithEvents mnuMain As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents mnuBenry As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents mnuSetMarginString As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents mnuSetting As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents mnuHeader As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents mnuFooter As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Separator1 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator2 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator3 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents mnuHelp As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents mnuPDF As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents mnuFolder As Microsoft.Office.Tools.Ribbon.RibbonButton
End Class

Partial Class ThisRibbonCollection
    Inherits Microsoft.Office.Tools.Ribbon.RibbonCollectionBase

    <System.Diagnostics.DebuggerNonUserCode()> _
    Friend ReadOnly Property Ribbon1() As ribBenryW
        Get
            Return Me.GetRibbon(Of ribBenryW)()
        End Get
    End Property
End Class
