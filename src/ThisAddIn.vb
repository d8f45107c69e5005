''' <summary>
''' The add-in's entry class, which Word's Office runtime creates with its factory and the Word
''' that loads it.
''' </summary>
Public Class ThisAddIn
    Inherits Microsoft.Office.Tools.AddInBase

    Friend Application As Microsoft.Office.Interop.Word.Application

    Public Sub New(ByVal factory As Microsoft.Office.Tools.Word.ApplicationFactory, ByVal application As Microsoft.Office.Interop.Word.Application)
        Globals.Factory = factory
        Globals.ThisAddIn = Me
        Me.Application = application
    End Sub

    Protected Overrides Function CreateRibbonObjects() As Microsoft.Office.Tools.Ribbon.RibbonBase()
        Return New Microsoft.Office.Tools.Ribbon.RibbonBase() {New Ribbon1}
    End Function
End Class

Friend NotInheritable Class Globals
    Friend Shared Property Factory As Microsoft.Office.Tools.Word.ApplicationFactory
    Friend Shared Property ThisAddIn As ThisAddIn
End Class
