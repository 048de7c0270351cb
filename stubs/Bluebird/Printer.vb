' Stand-in for the Bluebird handheld's built-in receipt printer (Bluebird.BIP.Printer.Printer),
' a device that can't be had here. What is printed goes, as text, to a file: the path in the
' environment variable FORPDA_PRINTER_FILE, or printer.txt beside the program. Barcodes are
' written as a readable line. Printing always finishes (WaitUntilPrintEnd answers 0).
Namespace Global.Bluebird.BIP.Printer

    Public Class Printer

        Public Enum Density
            Density1 = 1
            Density2 = 2
            Density3 = 3
            Density4 = 4
            Density5 = 5
        End Enum

        Private fOpened As Boolean

        Public Shared ReadOnly Property OutputFile As String
            Get
                Dim sFile As String = Environment.GetEnvironmentVariable("FORPDA_PRINTER_FILE")
                If String.IsNullOrEmpty(sFile) Then sFile = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "printer.txt")
                Return sFile
            End Get
        End Property

        Public Function Open(ByVal iPort As Integer) As Integer
            fOpened = True
            Return 0
        End Function

        Public Function IsOpened() As Boolean
            Return fOpened
        End Function

        Public Sub Close()
            fOpened = False
        End Sub

        Public Sub SetDensity(ByVal iDensity As Integer)
        End Sub

        Public Sub SetLineSpacing(ByVal iSpacing As Integer)
        End Sub

        Public Sub PrintText(ByVal sText As String, Optional ByVal iSize As Integer = 0)
            IO.File.AppendAllText(OutputFile, sText, New Text.UTF8Encoding(False))
        End Sub

        ' Symbology 65 UPC-A, 67 EAN-13, 68 EAN-8, as the program calls it.
        Public Sub PrintBarcode(ByVal sData As String, ByVal iHeight As Integer, ByVal iWidth As Integer, ByVal iSymbology As Integer, ByVal iPosition As Integer)
            Dim sKind As String = "BARCODE"
            If iSymbology = 65 Then sKind = "UPC-A"
            If iSymbology = 67 Then sKind = "EAN-13"
            If iSymbology = 68 Then sKind = "EAN-8"
            PrintText("[" & sKind & "] " & sData & vbCrLf, 0)
        End Sub

        ' 0 printing finished, 1 out of paper, 3 overheated: this stand-in always finishes.
        Public Function WaitUntilPrintEnd() As Integer
            Return 0
        End Function

    End Class

End Namespace
