' Looks up the current user's rights for one menu in the Manage table and folds four flags into
' one signed code that callers compare against. GiMenuAuthority reuses the shared
' basCommon.GAdoCmd, so it clears the parameters before it binds its own and again after reading.
Option Strict Off
Option Explicit On

Imports System.Data.SqlServerCe

Module basMenuRun
	
	Public GiPwrkAutority As Integer
	
	
	'------------------------------------------------------------------------------------
	' Procedure : GiMenuAuthority
	' Purpose   : 메뉴 권한을 체크한다.
	' Input     : 메뉴아이디(String)
	' Return    : 성공여부(Integer)
	'------------------------------------------------------------------------------------
	Public Function GiMenuAuthority(ByVal Str As String) As Integer
		Dim WkGiStart As Integer
		Dim RdoRs As SqlCeDataReader
		Dim Cnt As Long
		
		Dim WkGrdAll As Integer
		Dim WkGrdView As Integer
		Dim WkGrdPrint As Integer
		Dim WkGrdKyolje As Integer
		
		WkGiStart = 0
		
		' The menu id is bound as @MnuID, and Nothing is sent as an empty string.
		basCommon.GAdoCmd.CommandText = " Select  MngMnuAll, MngMnuView, MngPrint, MngKyolje " & " From    Manage " & " Where   MngPsnKey=" & basCommon.GcUserKey & _
		"    And   MngMnuID=@MnuID "
		basCommon.GAdoCmd.Parameters.Clear()
		basCommon.GAdoCmd.Parameters.AddWithValue("@MnuID", If(Str, ""))
		
		RdoRs = basCommon.GAdoCmd.ExecuteReader
		WkGrdAll = 0
		WkGrdView = 0
		WkGrdPrint = 0
		WkGrdKyolje = 0
		Cnt = 0
		' If several rows match, the last row's values win. If no row matches, all four flags stay
		' 0.
		Do Until RdoRs.Read = False
			Cnt = Cnt + 1
			WkGrdAll = Convert.ToInt32(basCommon.GcGetNullValue(RdoRs, "MngMnuAll"))
			WkGrdView = Convert.ToInt32(basCommon.GcGetNullValue(RdoRs, "MngMnuView"))
			WkGrdPrint = Convert.ToInt32(basCommon.GcGetNullValue(RdoRs, "MngPrint"))
			WkGrdKyolje = Convert.ToInt32(basCommon.GcGetNullValue(RdoRs, "MngKyolje"))
			
		Loop 
		RdoRs.Close()
		basCommon.GAdoCmd.Parameters.Clear()
		
		' Later checks overwrite earlier ones, so print (3) beats view (2), which beats all (1).
		' With all=1, print=1 and Kyolje=1 the result is 3 * -1 = -3. Kyolje alone gives 0 * -1 =
		' 0.
		If WkGrdAll = 1 Then
			WkGiStart = 1
		End If
		
		If WkGrdView = 1 Then
			WkGiStart = 2
		End If
		
		If WkGrdPrint = 1 Then
			WkGiStart = 3
			
		End If
		
		If WkGrdKyolje = 1 Then
			
			WkGiStart = WkGiStart * -1
		End If
		
		' The special user id is given 1 only when nothing else was granted, including the
		' Kyolje-only case that came out as 0.
		If Trim(basCommon.GsUserID) = Trim(basCommon.GsWelderixSpecialID) And WkGiStart = 0 Then
			WkGiStart = 1
		End If
		
		GiMenuAuthority = WkGiStart
		
	End Function
End Module
