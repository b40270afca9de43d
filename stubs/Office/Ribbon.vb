' STAND-IN, not the Office add-in runtime: the ribbon types of Microsoft.Office.Tools.Ribbon and the
' factory behind an add-in's Globals.Factory (Microsoft.Office.Tools.Word), which no registry serves.
' Only the members that src/ calls, plus PerformLoad and PerformClick, by which the host
' (stubs/WordHost) raises the Load and Click events as Word would. Nothing is drawn here.
Imports System.ComponentModel

Namespace Microsoft.Office.Tools.Word
    ''' <summary>What the host hands to the add-in; its ribbons are made through it.</summary>
    Public Class ApplicationFactory
        Private ReadOnly mRibbonFactory As New Microsoft.Office.Tools.Ribbon.RibbonFactory()

        Public Function GetRibbonFactory() As Microsoft.Office.Tools.Ribbon.RibbonFactory
            Return mRibbonFactory
        End Function
    End Class
End Namespace

Namespace Microsoft.Office.Tools.Ribbon
    Public Enum RibbonControlIdType
        Custom = 0
        Office = 1
    End Enum

    Public Class RibbonUIEventArgs
        Inherits EventArgs
    End Class

    Public Class RibbonControlEventArgs
        Inherits EventArgs
        Public ReadOnly Control As RibbonControl

        Public Sub New(ByVal control As RibbonControl)
            Me.Control = control
        End Sub
    End Class

    Public Class RibbonFactory
        ''' <summary>Every ribbon made through this factory, in the order made.</summary>
        Public ReadOnly Ribbons As New List(Of RibbonBase)

        Public Function CreateRibbonTab() As RibbonTab
            Return New RibbonTab()
        End Function

        Public Function CreateRibbonGroup() As RibbonGroup
            Return New RibbonGroup()
        End Function

        Public Function CreateRibbonMenu() As RibbonMenu
            Return New RibbonMenu()
        End Function

        Public Function CreateRibbonButton() As RibbonButton
            Return New RibbonButton()
        End Function

        Public Function CreateRibbonSeparator() As RibbonSeparator
            Return New RibbonSeparator()
        End Function
    End Class

    Public Class RibbonControlId
        Public Property ControlIdType As RibbonControlIdType = RibbonControlIdType.Custom
    End Class

    Public MustInherit Class RibbonControl
        Public Property Name As String = ""
        Public Property Label As String = ""
        Public Property Tag As Object
        Public Property Enabled As Boolean = True

        Public Sub SuspendLayout()
        End Sub

        Public Sub ResumeLayout(ByVal performLayout As Boolean)
        End Sub

        Public Sub PerformLayout()
        End Sub
    End Class

    Public Class RibbonTab
        Inherits RibbonControl
        Public ReadOnly ControlId As New RibbonControlId()
        Public ReadOnly Groups As New List(Of RibbonGroup)
    End Class

    Public Class RibbonGroup
        Inherits RibbonControl
        Public ReadOnly Items As New List(Of RibbonControl)
    End Class

    Public Class RibbonMenu
        Inherits RibbonControl
        Public ReadOnly Items As New List(Of RibbonControl)
    End Class

    Public Class RibbonSeparator
        Inherits RibbonControl
    End Class

    Public Class RibbonButton
        Inherits RibbonControl
        Public Property Image As System.Drawing.Image
        Public Property ShowImage As Boolean
        Public Event Click As EventHandler(Of RibbonControlEventArgs)

        ''' <summary>Raises Click, as Word does when the user picks the item.</summary>
        Public Sub PerformClick()
            RaiseEvent Click(Me, New RibbonControlEventArgs(Me))
        End Sub
    End Class

    Public Class RibbonBase
        Inherits Component
        Public ReadOnly Factory As RibbonFactory
        Public ReadOnly Tabs As New List(Of RibbonTab)
        Public Property Name As String = ""
        Public Property RibbonType As String = ""
        Public Event Load As EventHandler(Of RibbonUIEventArgs)

        Public Sub New(ByVal factory As RibbonFactory)
            Me.Factory = factory
            factory.Ribbons.Add(Me)
        End Sub

        ''' <summary>Raises Load, as Word does when the ribbon is first shown.</summary>
        Public Sub PerformLoad()
            RaiseEvent Load(Me, New RibbonUIEventArgs())
        End Sub

        Public Sub SuspendLayout()
        End Sub

        Public Sub ResumeLayout(ByVal performLayout As Boolean)
        End Sub
    End Class

    ''' <summary>The add-in's ribbons, looked up by type among those its factory made.</summary>
    Public MustInherit Class RibbonCollectionBase
        Private ReadOnly mFactory As RibbonFactory

        Protected Sub New(ByVal factory As RibbonFactory)
            mFactory = factory
        End Sub

        Protected Function GetRibbon(Of T As RibbonBase)() As T
            Return mFactory.Ribbons.OfType(Of T)().FirstOrDefault()
        End Function
    End Class
End Namespace
