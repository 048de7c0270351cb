Option Strict Off
Option Explicit On

Imports System.Data.SqlServerCe

''' <summary>
''' 기기 설정값(WelderixRegistry): one row per RegKey, shared by every user of the device.
''' </summary>
Module basRegistry

    '------------------------------------------------------------------------------------
    ' Procedure : GiGetRegistry
    ' Purpose   : 설정값(RegInt)을 읽는다. 자료가 없으면 n
    '------------------------------------------------------------------------------------
    Public Function GiGetRegistry(ByVal sKey As String, ByVal n As Integer) As Integer
        Dim RdoRs As SqlCeDataReader

        ' n is returned untouched when no row has this RegKey. For example, GiGetRegistry(k, 3)
        ' gives 3 on a device where k was never saved.
        GiGetRegistry = n
        GAdoCmd.CommandText = " Select  RegInt From WelderixRegistry Where RegKey=@RegKey "
        ' GAdoCmd is shared with every other query, so parameters left by an earlier call are
        ' cleared first.
        GAdoCmd.Parameters.Clear()
        GAdoCmd.Parameters.AddWithValue("@RegKey", sKey)
        RdoRs = GAdoCmd.ExecuteReader
        If RdoRs.Read Then GiGetRegistry = GcGetNullValue(RdoRs, "RegInt")
        RdoRs.Close()
        GAdoCmd.Parameters.Clear()

    End Function

    '------------------------------------------------------------------------------------
    ' Procedure : GsGetRegistry
    ' Purpose   : 설정문자(RegChar)를 읽는다. 자료가 없으면 ""
    '------------------------------------------------------------------------------------
    Public Function GsGetRegistry(ByVal sKey As String, ByVal n As Integer) As String
        Dim RdoRs As SqlCeDataReader

        ' Unlike GiGetRegistry, the default here is always the empty string, whatever n is passed.
        GsGetRegistry = ""
        GAdoCmd.CommandText = " Select  RegChar From WelderixRegistry Where RegKey=@RegKey "
        GAdoCmd.Parameters.Clear()
        GAdoCmd.Parameters.AddWithValue("@RegKey", sKey)
        RdoRs = GAdoCmd.ExecuteReader
        ' RegChar is the text column of the same per-key row whose RegInt GiUpdateRegistry saves.
        ' It goes through GsGetNullString before replacing the empty default.
        If RdoRs.Read Then GsGetRegistry = GsGetNullString(RdoRs, "RegChar")
        RdoRs.Close()
        GAdoCmd.Parameters.Clear()

    End Function

    '------------------------------------------------------------------------------------
    ' Procedure : GiUpdateRegistry
    ' Purpose   : 설정값(RegInt)을 저장한다. 자료가 없으면 추가
    ' Return    : 저장건수
    '------------------------------------------------------------------------------------
    Public Function GiUpdateRegistry(ByVal sKey As String, ByVal lValue As Long, ByVal n As Integer) As Integer

        GAdoCmd.CommandText = " Update  WelderixRegistry Set RegInt=@RegInt Where RegKey=@RegKey "
        GAdoCmd.Parameters.Clear()
        GAdoCmd.Parameters.AddWithValue("@RegInt", lValue)
        GAdoCmd.Parameters.AddWithValue("@RegKey", sKey)
        ' The count of rows changed decides the path: 0 means the key has no row yet.
        GiUpdateRegistry = GAdoCmd.ExecuteNonQuery
        If GiUpdateRegistry = 0 Then
            ' @RegInt and @RegKey from the Update are still attached and feed this Insert. Its
            ' count, 1 for the new row, becomes the result.
            GAdoCmd.CommandText = " Insert  into WelderixRegistry (RegKey, RegInt) Values (@RegKey, @RegInt) "
            GiUpdateRegistry = GAdoCmd.ExecuteNonQuery
        End If
        ' Cleared afterwards so the shared command reaches its next caller with no parameters left
        ' over.
        GAdoCmd.Parameters.Clear()

    End Function

End Module
