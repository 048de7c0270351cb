' Holds numeric codes for a printer and barcode interface, plus two Yes/No message-box prompts
' that return 1 or 0. The constants fall into groups: printer choice, combinable text-style bits,
' density levels, line spacing, barcode symbology, width and alignment, bitmap flags, font types
' and sets, error codes, and a separate numbering of barcode types. Callers pass these values on
' and compare them, so each group is only meaningful with other members of the same group.
Option Strict Off
Option Explicit On
Module basPrint
	
	'프린터옵션
	Public Const BB_PRINTER_SEORO As Integer = 0
	Public Const BB_PRINTER_SEIKO As Integer = 1
	Public Const BB_PRINTER_NONE As Integer = 2
	
	'문자출력옵션
	Public Const BB_PRINT_DEFAULT As Integer = &H0S
	Public Const BB_PRINT_EMPHASIZE As Integer = &H1S
	Public Const BB_PRINT_CENTERALIGN As Integer = &H2S
	Public Const BB_PRINT_RIGHTALIGN As Integer = &H4S
	Public Const BB_PRINT_DOUBLEWIDTH As Integer = &H8S
	Public Const BB_PRINT_DOUBLEHEIGHT As Integer = &H10S
	''' <summary>
	''' DOUBLESIZE &amp;H18 is exactly DOUBLEWIDTH &amp;H8 Or DOUBLEHEIGHT &amp;H10, so setting both
	''' size bits equals DOUBLESIZE.
	''' </summary>
	Public Const BB_PRINT_DOUBLESIZE As Integer = &H18S
	Public Const BB_PRINT_UNDERLINE As Integer = &H20S
	
	''' <summary>
	''' Density levels run 0 to 8 in steps of ten percent, from 60 to 140. DEFAULT 3 is the same
	''' value as the 90 percent level.
	''' </summary>
	Public Const BB_PRINT_DENSITY_60PERCENT As Integer = 0
	Public Const BB_PRINT_DENSITY_70PERCENT As Integer = 1
	Public Const BB_PRINT_DENSITY_80PERCENT As Integer = 2
	Public Const BB_PRINT_DENSITY_90PERCENT As Integer = 3
	Public Const BB_PRINT_DENSITY_100PERCENT As Integer = 4
	Public Const BB_PRINT_DENSITY_110PERCENT As Integer = 5
	Public Const BB_PRINT_DENSITY_120PERCENT As Integer = 6
	Public Const BB_PRINT_DENSITY_130PERCENT As Integer = 7
	Public Const BB_PRINT_DENSITY_140PERCENT As Integer = 8
	Public Const BB_PRINT_DENSITY_DEFAULT As Integer = 3
	''' <summary>
	''' MIN and MAX take the two end levels, so a range check against them accepts exactly 0 through
	''' 8.
	''' </summary>
	Public Const BB_PRINT_DENSITY_MIN As Integer = BB_PRINT_DENSITY_60PERCENT
	Public Const BB_PRINT_DENSITY_MAX As Integer = BB_PRINT_DENSITY_140PERCENT
	
	
	''' <summary>
	''' ONESIXTH is &amp;H18 (24) and MAX is &amp;HFF (255). DEFAULT is defined through ONESIXTH, so
	''' both stay equal.
	''' </summary>
	Public Const BB_PRINT_LINESPACING_ONESIXTH As Integer = &H18S
	Public Const BB_PRINT_LINESPACING_DEFAULT As Integer = BB_PRINT_LINESPACING_ONESIXTH
	Public Const BB_PRINT_LINESPACING_MAX As Integer = &HFFS
	
	
	''' <summary>
	''' These symbology codes belong to the printing side, apart from the BB_BARCODE_TYPE group
	''' below.
	''' </summary>
	Public Const BB_PRINT_BARCODE_UPCA As Integer = 65
	Public Const BB_PRINT_BARCODE_JAN13 As Integer = 67
	Public Const BB_PRINT_BARCODE_JAN8 As Integer = 68
	Public Const BB_PRINT_BARCODE_CODE39 As Integer = 69
	Public Const BB_PRINT_BARCODE_ITF As Integer = 70
	Public Const BB_PRINT_BARCODE_CODABAR As Integer = 71
	Public Const BB_PRINT_BARCODE_CODE93 As Integer = 72
	Public Const BB_PRINT_BARCODE_CODE128 As Integer = 73
	''' <summary>
	''' CODE128A has the same value 73 as CODE128, so a comparison cannot tell them apart.
	''' </summary>
	Public Const BB_PRINT_BARCODE_CODE128A As Integer = BB_PRINT_BARCODE_CODE128
	Public Const BB_PRINT_BARCODE_CODE128B As Integer = 74
	Public Const BB_PRINT_BARCODE_CODE128C As Integer = 75
	
	
	''' <summary>
	''' Bar widths are the plain values 2 to 6, not bit flags.
	''' </summary>
	Public Const BB_PRINT_BARCODE_WIDTH_THIN As Integer = &H2S
	Public Const BB_PRINT_BARCODE_WIDTH_NORMAL As Integer = &H3S
	Public Const BB_PRINT_BARCODE_WIDTH_THICK As Integer = &H4S
	Public Const BB_PRINT_BARCODE_WIDTH_MORETHICK As Integer = &H5S
	Public Const BB_PRINT_BARCODE_WIDTH_MOSTTHICK As Integer = &H6S
	
	''' <summary>
	''' Barcode alignment uses &amp;H2 and &amp;H4, the same values as the text CENTERALIGN and
	''' RIGHTALIGN bits.
	''' </summary>
	Public Const BB_PRINT_BARCODE_ALIGN_LEFT As Integer = &H0S
	Public Const BB_PRINT_BARCODE_ALIGN_CENTER As Integer = &H2S
	Public Const BB_PRINT_BARCODE_ALIGN_RIGHT As Integer = &H4S
	
	
	''' <summary>
	''' Bitmap flags combine with Or. DOUBLE &amp;H3 is DOUBLE_HEIGHT Or DOUBLE_WIDTH. Bitmap
	''' alignment uses &amp;H4 and &amp;H8, unlike the text and barcode alignment values.
	''' </summary>
	Public Const BB_PRINT_BITMAP_NORMAL As Integer = &H0S
	Public Const BB_PRINT_BITMAP_DOUBLE_HEIGHT As Integer = &H1S
	Public Const BB_PRINT_BITMAP_DOUBLE_WIDTH As Integer = &H2S
	Public Const BB_PRINT_BITMAP_DOUBLE As Integer = &H3S
	Public Const BB_PRINT_BITMAP_ALIGN_CENTER As Integer = &H4S
	Public Const BB_PRINT_BITMAP_ALIGN_RIGHT As Integer = &H8S
	
	
	Public Const BB_PRINT_FONTTYPE_42 As Integer = 0
	Public Const BB_PRINT_FONTTYPE_40 As Integer = 1
	Public Const BB_PRINT_FONTTYPE_32 As Integer = 2
	
	
	Public Const BB_PRINT_FONTSET_ASCII As Integer = 0
	Public Const BB_PRINT_FONTSET_HANGUL As Integer = 1
	Public Const BB_PRINT_FONTSET_SYMBOL As Integer = 2
	Public Const BB_PRINT_FONTSET_THAI As Integer = 3
	
	
	''' <summary>
	''' Zero means no error. Every failure has its own code from 1 to 17.
	''' </summary>
	Public Const BB_PRINT_ERROR_NONE As Integer = 0
	Public Const BB_PRINT_ERROR_NOPAPER As Integer = 1
	Public Const BB_PRINT_ERROR_NOBLACKMARK As Integer = 2
	Public Const BB_PRINT_ERROR_OVERHEAT As Integer = 3
	Public Const BB_PRINT_ERROR_UNKNOWN As Integer = 4
	Public Const BB_PRINT_ERROR_INVALIDHANDLE As Integer = 5
	Public Const BB_PRINT_ERROR_NOFONT As Integer = 6
	Public Const BB_PRINT_ERROR_READFILE As Integer = 7
	Public Const BB_PRINT_ERROR_NOBITMAPFILE As Integer = 8
	Public Const BB_PRINT_ERROR_INVALIDBITMAPFILE As Integer = 9
	Public Const BB_PRINT_ERROR_SETDENSITY As Integer = 10
	Public Const BB_PRINT_ERROR_SETDENSITY_OUTOFRANGE As Integer = 11
	Public Const BB_PRINT_ERROR_GETDENSITY As Integer = 12
	Public Const BB_PRINT_ERROR_LOWTEMPERATURE As Integer = 13
	Public Const BB_PRINT_ERROR_LOWVOLTAGE As Integer = 14
	Public Const BB_PRINT_ERROR_HIGHVOLTAGE As Integer = 15
	Public Const BB_PRINT_ERROR_SETLINESPACING As Integer = 16
	Public Const BB_PRINT_ERROR_GETLINESPACING As Integer = 17
	
	
	''' <summary>
	''' This numbering is separate from BB_PRINT_BARCODE, so the same symbology has different values
	''' in each group; CODE39 is 69 there and 1 here.
	''' </summary>
	Public Const BB_BARCODE_TYPE_NOTAPPLICABLE As Integer = 0
	Public Const BB_BARCODE_TYPE_CODE39 As Integer = 1
	Public Const BB_BARCODE_TYPE_CODABAR As Integer = 2
	Public Const BB_BARCODE_TYPE_CODE128 As Integer = 3
	Public Const BB_BARCODE_TYPE_DISCRETE2OF5 As Integer = 4
	Public Const BB_BARCODE_TYPE_IATA2OF5 As Integer = 5
	Public Const BB_BARCODE_TYPE_INTERLEAVED2OF5 As Integer = 6
	Public Const BB_BARCODE_TYPE_CODE93 As Integer = 7
	'standard 1
	Public Const BB_BARCODE_TYPE_UPCA As Integer = 8
	''' <summary>
	''' Supplement variants add 64 for a 2-digit and 128 for a 5-digit supplement. For example, UPCA
	''' 8 becomes 72 and 136, EAN13 11 becomes 75 and 139, and UPCE1 16 becomes 80 and 144.
	''' </summary>
	Public Const BB_BARCODE_TYPE_UPCA_2SUPP As Integer = 72
	Public Const BB_BARCODE_TYPE_UPCA_5SUPP As Integer = 136
	Public Const BB_BARCODE_TYPE_UPCE0 As Integer = 9
	Public Const BB_BARCODE_TYPE_UPCE0_2SUPP As Integer = 73
	Public Const BB_BARCODE_TYPE_UPCE0_5SUPP As Integer = 137
	Public Const BB_BARCODE_TYPE_EAN8 As Integer = 10
	Public Const BB_BARCODE_TYPE_EAN8_2SUPP As Integer = 74
	Public Const BB_BARCODE_TYPE_EAN8_5SUPP As Integer = 138
	Public Const BB_BARCODE_TYPE_EAN13 As Integer = 11
	Public Const BB_BARCODE_TYPE_EAN13_2SUPP As Integer = 75
	Public Const BB_BARCODE_TYPE_EAN13_5SUPP As Integer = 139
	Public Const BB_BARCODE_TYPE_MSIPLESSEY As Integer = 14
	Public Const BB_BARCODE_TYPE_EAN128 As Integer = 15
	Public Const BB_BARCODE_TYPE_UPCE1 As Integer = 16
	Public Const BB_BARCODE_TYPE_UPCE1_2SUPP As Integer = 80
	Public Const BB_BARCODE_TYPE_UPCE1_5SUPP As Integer = 144
	'standard 2
	Public Const BB_BARCODE_TYPE_TRIOPTIC_CODE39 As Integer = 21
	Public Const BB_BARCODE_TYPE_BOOKLAND_EAN As Integer = 22
	Public Const BB_BARCODE_TYPE_COUPON_CODE As Integer = 23
	'etc. barcode
	Public Const BB_BARCODE_TYPE_PDF417 As Integer = 17
	
	
	''' <summary>
	''' Asks whether to print. Only a Yes answer gives 1; No gives 0.
	''' </summary>
	Public Function GiPrtYes(Optional ByVal iSel As Integer = 0) As Integer
		
		Dim WkIint As Integer
		
		' Return 값 Default (결과 True(1), False(0)
		WkIint = 0
		If MsgBox("* 인쇄를 할까요 ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then WkIint = 1
		
		GiPrtYes = WkIint
		
	End Function
	
	''' <summary>
	''' Asks whether to delete the slip. It returns 1 only on Yes and 0 otherwise, in the same way
	''' as GiPrtYes.
	''' </summary>
	Public Function GiDelChtYes(Optional ByVal iSel As Integer = 0) As Integer
		
		Dim WkIint As Integer
		
		' Return 값 Default (결과 True(1), False(0)
		WkIint = 0
		If MsgBox("* 전표를 삭제할까요 ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then WkIint = 1
		
		GiDelChtYes = WkIint
		
	End Function
End Module
