' Stand-in for Word's Office runtime for add-ins (Microsoft.Office.Tools), which is not to be had
' here: the add-in's base class, the factories and the ribbon's tab, groups and buttons, with only
' the members that the add-in uses.
Imports Microsoft.Office.Tools.Ribbon

Namespace Microsoft.Office.Tools

    ''' <summary>The add-in's entry class; the host asks it for its ribbons.</summary>
    Public MustInherit Class AddInBase
        Protected MustOverride Function CreateRibbonObjects() As RibbonBase()

        Friend Function Ribbons() As RibbonBase()
            Return CreateRibbonObjects()
        End Function
    End Class

End Namespace

Namespace Microsoft.Office.Tools.Word

    Public Class ApplicationFactory
        Public Function GetRibbonFactory() As RibbonFactory
            Return New RibbonFactory
        End Function
    End Class

End Namespace

Namespace Microsoft.Office.Tools.Ribbon

    Public Delegate Sub RibbonControlEventHandler(ByVal sender As Object, ByVal e As RibbonControlEventArgs)
    Public Delegate Sub RibbonUIEventHandler(ByVal sender As Object, ByVal e As RibbonUIEventArgs)

    Public Class RibbonControlEventArgs
        Inherits EventArgs
    End Class

    Public Class RibbonUIEventArgs
        Inherits EventArgs
    End Class

    Public Enum RibbonControlIdType
        Custom
        Office
    End Enum

    Public Class RibbonControlId
        Public Property ControlIdType As RibbonControlIdType
    End Class

    Public Class RibbonFactory
        Public Function CreateRibbonTab() As RibbonTab
            Return New RibbonTab
        End Function

        Public Function CreateRibbonGroup() As RibbonGroup
            Return New RibbonGroup
        End Function

        Public Function CreateRibbonButton() As RibbonButton
            Return New RibbonButton
        End Function
    End Class

    ''' <summary>What tab, group and button share; the ribbon is laid out by the host, so layout calls do nothing.</summary>
    Public Class RibbonControl
        Public Property Name As String
        Public Property Label As String

        Public Sub SuspendLayout()
        End Sub

        Public Sub ResumeLayout(ByVal performLayout As Boolean)
        End Sub

        Public Sub PerformLayout()
        End Sub
    End Class

    Public Class RibbonTab
        Inherits RibbonControl
        Public ReadOnly Property ControlId As New RibbonControlId
        Public ReadOnly Property Groups As New List(Of RibbonGroup)
    End Class

    Public Class RibbonGroup
        Inherits RibbonControl
        Public ReadOnly Property Items As New List(Of RibbonButton)
    End Class

    Public Class RibbonButton
        Inherits RibbonControl
        Public Event Click As RibbonControlEventHandler

        Friend Sub PerformClick()
            RaiseEvent Click(Me, New RibbonControlEventArgs)
        End Sub
    End Class

    Public Class RibbonBase
        Inherits Component
        Public ReadOnly Property Factory As RibbonFactory
        Public Property Name As String
        Public Property RibbonType As String
        Public ReadOnly Property Tabs As New List(Of RibbonTab)
        Public Event Load As RibbonUIEventHandler

        Public Sub New(ByVal factory As RibbonFactory)
            Me.Factory = factory
        End Sub

        Friend Sub OnLoad()
            RaiseEvent Load(Me, New RibbonUIEventArgs)
        End Sub
    End Class

End Namespace
