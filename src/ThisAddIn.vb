Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' The add-in itself. Word's add-in runtime creates it when it loads the add-in, handing in the
''' running Word and the factory that the ribbon is made through, then asks it for its ribbon.
''' </summary>
Public Class ThisAddIn
    ''' <summary>起動中の Word</summary>
    Public ReadOnly Application As Word.Application

    Public Sub New(ByVal application As Word.Application, ByVal factory As Microsoft.Office.Tools.Word.ApplicationFactory)
        Me.Application = application
        Globals.ThisAddIn = Me
        Globals.Factory = factory
        ThisAddIn_Startup()
    End Sub
    '**********************************************************************
    '   機能 : 起動時
    '   備考 : 保存はすべて設定フォルダ内に書くので、ないときは作成する
    '**********************************************************************
    Private Sub ThisAddIn_Startup()
        System.IO.Directory.CreateDirectory(pGetSettingFolderBENRY())
        System.IO.Directory.CreateDirectory(pGetSettingFolder())
    End Sub
    '**********************************************************************
    '   機能 : リボンの作成
    '   備考 : Word の実行環境が読み込み時に呼ぶ
    '**********************************************************************
    Public Function CreateRibbonObjects() As Microsoft.Office.Tools.Ribbon.RibbonBase()
        Return New Microsoft.Office.Tools.Ribbon.RibbonBase() {New ribBenryW()}
    End Function
End Class

''' <summary>The running add-in and the factory its ribbon is made through, set when it starts.</summary>
Friend NotInheritable Class Globals
    Friend Shared ThisAddIn As ThisAddIn
    Friend Shared Factory As Microsoft.Office.Tools.Word.ApplicationFactory
End Class

Partial Class ThisRibbonCollection
    Friend Sub New(ByVal factory As Microsoft.Office.Tools.Ribbon.RibbonFactory)
        MyBase.New(factory)
    End Sub
End Class
