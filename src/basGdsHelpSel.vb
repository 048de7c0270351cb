''' <summary>
''' Holds a shared array of Long values and a routine that resets them to zero.
''' </summary>
Module basGdsHelpSel
    Public GoGdsHelpSelect(100000) As Long
    Public Sub GtGdsHelpSelectClear()

        Dim i As Long
        ' Clears indices 1 through 100000; element 0 keeps its value.
        For i = 1 To 100000
            GoGdsHelpSelect(i) = 0
        Next i
    End Sub
End Module
