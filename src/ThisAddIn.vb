''' <summary>
''' The add-in's entry class, which Word's Office runtime creates with its factory.
''' </summary>
Public Class ThisAddIn
    Inherits Microsoft.Office.Tools.AddInBase

    Public Sub New(ByVal factory As Microsoft.Office.Tools.Word.ApplicationFactory)
        Globals.Factory = factory
    End Sub

    Protected Overrides Function CreateRibbonObjects() As Microsoft.Office.Tools.Ribbon.RibbonBase()
        Return New Microsoft.Office.Tools.Ribbon.RibbonBase() {New Ribbon1}
    End Function
End Class

Friend NotInheritable Class Globals
    Friend Shared Property Factory As Microsoft.Office.Tools.Word.ApplicationFactory
End Class
