' Stand-in for the system clipboard, whose images Mono does not carry here. It keeps the object
' within the process, in the global namespace so that the program's Clipboard calls resolve to it.
Public NotInheritable Class Clipboard
    Private Shared mData As Object

    Public Shared Sub SetDataObject(ByVal data As Object)
        mData = data
    End Sub

    Public Shared Function GetImage() As Image
        Return TryCast(mData, Image)
    End Function
End Class
