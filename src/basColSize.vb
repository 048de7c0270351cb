''' <summary>
''' Holds a read and a write routine for column sizes; neither body does anything.
''' </summary>
Module basColSize

    Public Sub GtColSizeRead(ByRef vS1 As Object, ByVal fName As String)

    End Sub

    Public Sub GtColSizeWrite(ByRef vS1 As Object, ByVal fName As String)

    End Sub

End Module
