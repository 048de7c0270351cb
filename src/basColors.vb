''' <summary>
''' Keeps named colours as hexadecimal text in the &amp;H00BBGGRR layout and turns any of them into
''' a System.Drawing.Color through GcnColorName. Each constant is only a string, so callers pass it
''' to GcnColorName, which slices out the blue, green and red digit pairs and rebuilds an opaque
''' colour from them.
''' </summary>
Module basColors

    ''' <summary>
    ''' After the leading 00 the pairs run blue, green, red from left to right, so reds end in FF
    ''' and blues start with FF.
    ''' </summary>
    Public Const GcnColRed = "&H000000FF"
    Public Const GcnColOrange = "&H000080FF"
    Public Const GcnColPurple = "&H00FF00FF"
    Public Const GcnColYellow = "&H0000FFFF"
    Public Const GcnColBlue = "&H00FF0000"
    Public Const GcnColGreen = "&H0000C000"
    Public Const GcnColBlack = "&H00000000"
    Public Const GcnColGrey = "&H00808080"
    Public Const GcnColWhite = "&H00FFFFFF"
    Public Const GcnColBrown = "&H000040C0"
    Public Const GcnColSky = "&H00C0C000"
    Public Const GcnColTan = ""
    Public Const GcnColPink = ""
    Public Const GcnColBeige = ""
    Public Const GcnColCream = ""
    Public Const GcnColWhiteSky = "&H00E1ECE1"
    Public Const GcnColBRed = "&H000000C0"    '빨강
    Public Const GcnColWRed = "&H008080FF"    '연빨강
    Public Const GcnColWRed2 = "&H00C0C0FF"    '연하다연빨강
    Public Const GcnColWPurple = "&H00C000C0"
    Public Const GcnColWPurple2 = "&H00FFC0FF"
    Public Const GcnColWOrange = "&H0080C0FF"    '연주황
    Public Const GcnColWOrange2 = "&H00C0E0FF"    '연주황
    Public Const GcnColWYellow = "&H0080FFFF"    '연노랑
    Public Const GcnColWYellow2 = "&H00C0FFFF"    '연노랑
    Public Const GcnColWBlue = "&H00FF8080"    '연하늘
    Public Const GcnColWBlue2 = "&H00FFC0C0"    '연하늘
    Public Const GcnColBBlue = "&H00C00000"
    Public Const GcnColWGreen = "&H0080FF80"    '연상록
    Public Const GcnColBGreen = "&H00008000"
    Public Const GcnColWGreen2 = "&H00C0FFC0"    '연상록
    Public Const GcnColWGreen3 = "&H00008000"
    Public Const GcnColBSky = "&H00808000"    '청색
    Public Const GcnColWSky = "&H00FFFF80"    '연하늘
    Public Const GcnColWSky2 = "&H00FFFFC0"    '연한연하늘
    Public Const GcnColWSkyA = "&H00FFFFE0"    '연한연한연하늘
    Public Const GcnColWSkyB = "&H00FFFFB0"    '연한연한연하늘
    Public Const GcnColWGrey = "&H00C0C0C0"
    Public Const GcnColWGrey1 = "&H00404040"
    Public Const GcnColWGrey2 = "&H00E0E0E0"
    Public Const GcnColWGrey3 = "&H00E8E8E8"

    Public Const GcnColJBlue = "&H00808000"

    Public Const GcnColGFcolT = "&H000000C0"
    Public Const GcnColGFcol0 = "&H000000C0"
    Public Const GcnColGFcol1 = "&H00C000C0"
    Public Const GcnColGFcol2 = "&H00C00000"
    Public Const GcnColGFcolN = "&H00000000"
    Public Const GcnColGBcolT = "&H00808080"
    Public Const GcnColGBcol0 = "&H00808080"
    Public Const GcnColGBcol1 = "&H00B0B0B0"
    Public Const GcnColGBcol2 = "&H00E0E0E0"
    Public Const GcnColGBcolN = "&H00FFFFFF"

    Public Const GcnColBaCol1 = "&H008080FF"
    Public Const GcnColBaCol2 = "&H0080FF80"
    Public Const GcnColBaCol3 = "&H00FF8080"
    Public Const GcnColBaCol4 = "&H00FFFF80"
    Public Const GcnColBaCol5 = "&H00FFFF80"

    Public Const GcnColFaCol1 = "&H000000C0"
    Public Const GcnColFaCol2 = "&H0000C000"
    Public Const GcnColFaCol3 = "&H00C00000"
    Public Const GcnColFaCol4 = "&H00C0C000"


    ''' <summary>
    ''' Expects the ten-character &amp;H00BBGGRR form; pieces are taken by fixed position, so a
    ''' different length or layout shifts which digits land in each channel.
    ''' </summary>
    Function GcnColorName(ByVal ColName As String) As System.Drawing.Color

        Dim sB, sG, sR As String
        Dim ColSet As System.Drawing.Color

        ' Red sits in the last pair; for GcnColOrange the pairs at positions 9, 7 and 5 are FF, 80
        ' and 00.
        sR = GsMid(ColName, 9, 2)
        sG = GsMid(ColName, 7, 2)
        sB = GsMid(ColName, 5, 2)

        ' Prefixing &H makes Val read each pair as hex, giving 0 to 255, so orange becomes
        ' FromArgb(255, 128, 0) with full opacity.
        ColSet = System.Drawing.Color.FromArgb(CInt(Val("&H" + sR)), CInt(Val("&H" + sG)), CInt(Val("&H" + sB)))

        GcnColorName = ColSet

    End Function

End Module
