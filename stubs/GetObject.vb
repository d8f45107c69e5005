' Stand-in for GetObject with the path left out: Mono's throws "Cannot create ActiveX component"
' then. In the global namespace, this shadows it for the add-in's code and hands on to Mono's
' GetObject with an empty path, which finds the class of that ProgId.
Public Module ComObjects
    Public Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
        Return Interaction.GetObject("", [Class])
    End Function
End Module
