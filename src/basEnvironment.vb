Option Strict Off
Option Explicit On

Imports System.Data.SqlServerCe

''' <summary>
''' 사용자별 화면 설정(WelderixEnvironment). EnvID holds GsStringEncoding(GsLow(ID)), as the settings
''' receive (PdaRecvFrm.MenuRightsSettings.vb) stores it, and EnvID2 the plain ID.
''' </summary>
Module basEnvironment

    '------------------------------------------------------------------------------------
    ' Procedure : GiGetEnvironment
    ' Purpose   : 사용자 설정값(EnvInt)을 읽는다. 자료가 없으면 n
    '------------------------------------------------------------------------------------
    Public Function GiGetEnvironment(ByVal sUser As String, ByVal sKey As String, ByVal n As Integer) As Integer
        Dim RdoRs As SqlCeDataReader

        ' Set first so the caller's n comes back unchanged when no row matches this user and key.
        ' For example, GiGetEnvironment(u, k, 5) gives 5 for a key never saved.
        GiGetEnvironment = n
        GAdoCmd.CommandText = " Select  EnvInt From WelderixEnvironment Where EnvID=@EnvID And EnvKey=@EnvKey "
        ' GAdoCmd is one shared command, so parameters left by an earlier caller are dropped
        ' before this statement's two are added.
        GAdoCmd.Parameters.Clear()
        ' The user goes through GsLow and GsStringEncoding exactly as GiUpdateEnvironment writes
        ' EnvID. Any other form of the key would miss the stored row.
        GAdoCmd.Parameters.AddWithValue("@EnvID", GsStringEncoding(basString.GsLow(sUser)))
        GAdoCmd.Parameters.AddWithValue("@EnvKey", sKey)
        RdoRs = GAdoCmd.ExecuteReader
        If RdoRs.Read Then GiGetEnvironment = GcGetNullValue(RdoRs, "EnvInt")
        RdoRs.Close()
        GAdoCmd.Parameters.Clear()

    End Function

    '------------------------------------------------------------------------------------
    ' Procedure : GiUpdateEnvironment
    ' Purpose   : 사용자 설정값(EnvInt)을 저장한다. 자료가 없으면 추가
    ' Return    : 저장건수
    '------------------------------------------------------------------------------------
    Public Function GiUpdateEnvironment(ByVal sUser As String, ByVal sKey As String, ByVal lValue As Long, ByVal n As Integer) As Integer

        GAdoCmd.CommandText = " Update  WelderixEnvironment Set EnvInt=@EnvInt Where EnvID=@EnvID And EnvKey=@EnvKey "
        GAdoCmd.Parameters.Clear()
        GAdoCmd.Parameters.AddWithValue("@EnvInt", lValue)
        GAdoCmd.Parameters.AddWithValue("@EnvID", GsStringEncoding(basString.GsLow(sUser)))
        GAdoCmd.Parameters.AddWithValue("@EnvKey", sKey)
        ' ExecuteNonQuery gives the number of rows changed, so 0 means this user has no row for
        ' sKey yet.
        GiUpdateEnvironment = GAdoCmd.ExecuteNonQuery
        If GiUpdateEnvironment = 0 Then
            ' The Update's three parameters stay attached and feed the Insert. EnvID2 takes sUser
            ' as passed, without GsLow or encoding, so a first save returns the Insert's 1.
            GAdoCmd.Parameters.AddWithValue("@EnvID2", sUser)
            GAdoCmd.CommandText = " Insert  into WelderixEnvironment (EnvID, EnvID2, EnvKey, EnvInt) Values (@EnvID, @EnvID2, @EnvKey, @EnvInt) "
            GiUpdateEnvironment = GAdoCmd.ExecuteNonQuery
        End If
        GAdoCmd.Parameters.Clear()

    End Function

End Module
