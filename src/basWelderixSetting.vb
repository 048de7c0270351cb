' Loads per-user print, screen and price settings into public module variables that other code
' reads directly. GtReadWelderixSettingFirst fills the print flags, then the screen settings, then
' the price settings, and finally clears the goods help selection. GtReadWelderixSettingSecond
' runs the slower barcode load while a progress frame on mdiMain and a wait cursor are shown.
' Nearly all values come from basEnvironment, keyed by GsUserID with 1 as the third argument.
' Three come from basRegistry with 0 and are not keyed by user.
Option Strict Off
Option Explicit On

''' <summary>
''' Holds the per-user print and screen settings as module-wide values. Nothing here reads them back
''' from storage, so changes made elsewhere stay unseen until GtReadWelderixSettingFirst runs again.
''' </summary>
Module basWelderixSetting
	
	'인쇄및세로설정
	Public GiPrintTrsBar As Integer
	''' <summary>
	''' Each print field is filled from the key named by its suffix, e.g. GiPrintChtCnt from
	''' "PrintChtCnt".
	''' </summary>
	Public GiPrintChtCnt As Integer
	Public GiPrintChtTrs As Integer
	Public GiPrintChtDam As Integer
	Public GiPrintChtBar As Integer
	Public GiPrintChtBarPrt As Integer
	Public GiPrintChtTax As Integer
	Public GiPrintChtMisu As Integer
	Public GiPrintChtBank As Integer
	Public GiPrintChtSign As Integer
	
	'전산세로설정
	Public GiSetGdsDcDanIik As Integer '상품에누리단위
	''' <summary>
	''' These two, like GiSetGdsDcDanIik, come from basRegistry rather than the per-user
	''' environment.
	''' </summary>
	Public GiSetGdsYsIrtIik As Integer
	Public GiSetPosCmakeIik2 As Integer
	'입고전표 화면
	Public GiSetMipChitMsuView As Integer
	Public GiSetMipChitGdsText As Integer
	Public GiSetMipChitChtPrint As Integer
	Public GiSetMipChitGdsSu As Integer
	''' <summary>
	''' The Go fields are declared Long but are assigned GiGetEnvironment results, which are widened
	''' on assignment.
	''' </summary>
	Public GoSetMipChitPsn As Long
	Public GoSetMipChitBank As Long
	
	'출고전표 화면
	Public GiSetMchChitMsuView As Integer
	Public GiSetMchChitGdsText As Integer
	Public GiSetMchChitChtPrint As Integer
	Public GiSetMchChitGdsSu As Integer
	''' <summary>
	''' GiSetMchChitPsnTrs and GiSetMchChitCarAuto have no counterpart among the incoming slip
	''' settings.
	''' </summary>
	Public GiSetMchChitPsnTrs As Integer
	Public GoSetMchChitPsn As Long
	Public GoSetMchChitBank As Long
	Public GiSetMchChitCarAuto As Integer
	
	'차량이동전표
	Public GiSetCarChitGdsText As Integer
	Public GiSetCarChitChtPrint As Integer
	Public GoSetCarChitPsn As Long
	Public GoSetCarChitBank As Long
	
	'기타입출고
	Public GiSetExtChitIO As Integer
	Public GiSetExtChitGdsText As Integer
	Public GiSetExtChitChtPrint As Integer
	Public GoSetExtChitPsn As Long
	Public GoSetExtChitBank As Long
	
	'입고전표단가
	Public GiSetMipChitTsPrice As Integer
	Public GiSetMipChitPrice As Integer
	Public GiSetMipChitLtDanga As Integer '최종입고단가
	
	'출고전표단가
	Public GiSetMchChitTsPrice As Integer
	Public GiSetMchChitPrice As Integer
	Public GiSetMchChitLtDanga As Integer
	
	
	'환경설정에서 전산세로설정 읽어온다
	Public Sub GtReadWelderixSettingFirst()
		
		'인쇄환경설정
		Call GtReadWelderixSettingChtPrint()
		'전산환경설정
		Call GtReadWelderixSettingChtSets()
		' The price settings are loaded last among the reads. They are independent assignments, so
		' the order of these three calls does not change any value.
		Call GtReadWelderixMchChitPrice()
		
		' Because the clear belongs to the first stage, every reload of the settings also resets
		' the goods help selection.
		Call basGdsHelpSel.GtGdsHelpSelectClear()
		
	End Sub
	
	Public Sub GtReadWelderixSettingSecond()
		'프로그래스표시
		mdiMain.PrgInitFme.Visible = True
		Call basCommon.GtMouseWait(1)
		Call basCommon.GtDoEvents()
		
		' The barcode array is built from goods codes here, not in the first stage, so it is
		' filled only when GtReadWelderixSettingSecond is called.
		Call basBarcodeSeek.GtReadGdsCodeBarcodeSort() '바코드 배열에 저장
		
		
		' The frame is hidden and the cursor restored only after the barcode load returns.
		mdiMain.PrgInitFme.Visible = False
		Call basCommon.GtMouseWait(0)
		
	End Sub
	
	'인쇄환경설정읽어온다
	Private Sub GtReadWelderixSettingChtPrint()
		
		' Every key here is read for the current GsUserID, so the user must be known before
		' GtReadWelderixSettingFirst runs. Each print setting passes 1 as the third argument.
		GiPrintTrsBar = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "PrintTrsBar", 1)
		' A new print key needs both a new public field and its own line here, since nothing loops
		' over the keys.
		GiPrintChtCnt = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "PrintChtCnt", 1)
		GiPrintChtTrs = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "PrintChtTrs", 1)
		GiPrintChtDam = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "PrintChtDam", 1)
		GiPrintChtBar = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "PrintChtBar", 1)
		GiPrintChtBarPrt = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "PrintChtBarPrt", 1)
		GiPrintChtTax = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "PrintChtTax", 1)
		GiPrintChtMisu = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "PrintChtMisu", 1)
		GiPrintChtBank = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "PrintChtBank", 1)
		GiPrintChtSign = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "PrintChtSign", 1)
	End Sub
	
	
	'전산환경설정읽어온다
	Private Sub GtReadWelderixSettingChtSets()
		
		' The registry calls pass 0 as their second argument, while the environment reads below
		' pass 1.
		GiSetGdsDcDanIik = basRegistry.GiGetRegistry("GdsDcDanIik", 0) '상품에누리단위
		GiSetGdsYsIrtIik = basRegistry.GiGetRegistry("GdsYsIrtIik", 0) '상품유사입력
		GiSetPosCmakeIik2 = basRegistry.GiGetRegistry("PosCmakeIik2", 0)
		
		'입고전표화면
		GiSetMipChitMsuView = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "MipChitMsuView", 1)
		GiSetMipChitGdsText = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "MipChitGdsText", 1)
		GiSetMipChitChtPrint = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "MipChitChtPrint", 1)
		GiSetMipChitGdsSu = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "MipChitGdsSu", 1)
		' The person and bank values are stored in Long fields even though they come through
		' GiGetEnvironment.
		GoSetMipChitPsn = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "MipChitPsn", 1)
		GoSetMipChitBank = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "MipChitBank", 1)
		
		'출고전표화면
		GiSetMchChitMsuView = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "MchChitMsuView", 1)
		GiSetMchChitGdsText = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "MchChitGdsText", 1)
		GiSetMchChitChtPrint = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "MchChitChtPrint", 1)
		GiSetMchChitGdsSu = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "MchChitGdsSu", 1)
		GiSetMchChitPsnTrs = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "MchChitPsnTrs", 1)
		GoSetMchChitPsn = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "MchChitPsn", 1)
		GoSetMchChitBank = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "MchChitBank", 1)
		GiSetMchChitCarAuto = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "MchChitCarAuto", 1)
		
		
		'차량이동전표화면
		GiSetCarChitGdsText = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "CarChitGdsText", 1)
		GiSetCarChitChtPrint = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "CarChitChtPrint", 1)
		GoSetCarChitPsn = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "CarChitPsn", 1)
		GoSetCarChitBank = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "CarChitBank", 1)
		
		'기타입출고화면
		GiSetExtChitIO = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "ExtChitIO", 1)
		GiSetExtChitGdsText = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "ExtChitGdsText", 1)
		GiSetExtChitChtPrint = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "ExtChitChtPrint", 1)
		GoSetExtChitPsn = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "ExtChitPsn", 1)
		GoSetExtChitBank = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "ExtChitBank", 1)
	End Sub
	
	
	'환경설정에서 전산환경설정 읽어온다.(PC용)
	Private Sub GtReadWelderixMchChitPrice()
		
		' The incoming slip price settings load before the outgoing ones. Each key again uses the
		' current GsUserID and 1.
		GiSetMipChitTsPrice = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "MipChitTsPrice", 1)
		GiSetMipChitLtDanga = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "MipChitLtDanga", 1)
		GiSetMipChitPrice = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "MipChitPrice", 1)
		
		' The outgoing slip price keys mirror the incoming ones, with Mch in place of Mip.
		GiSetMchChitTsPrice = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "MchChitTsPrice", 1)
		GiSetMchChitLtDanga = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "MchChitLtDanga", 1)
		GiSetMchChitPrice = basEnvironment.GiGetEnvironment(basCommon.GsUserID, "MchChitPrice", 1)
		
	End Sub
End Module
