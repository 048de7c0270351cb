' Shows one record from the ComCode table as read-only labels. On load, the form sets the shared
' GiRunComCode flag to 1. It then calls ftDisplayComCode, which runs a query through the shared
' GAdoCmd command, copies each column of the fetched row into locals and writes those locals to
' the labels. Closing the form sets the flag back to 0. The exit button only closes the form, so
' the reset is done in the Closed handler, which runs whichever way the form is closed.
Option Explicit On 
Option Strict On

Imports System.Data
Imports System.Data.SqlServerCe
Imports bbpdaapi
Imports System
Public Class ComCodeFrm

    Private Sub ComCodeFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call GtMouseWait(0)

        ' The flag is raised before the query runs, so it is already 1 while the labels are being
        ' filled.
        GiRunComCode = 1
        Call ftDisplayComCode()

    End Sub

    ''' <summary>
    ''' This is the counterpart of the Load handler, so GiRunComCode is 1 only while this form is
    ''' open.
    ''' </summary>
    Private Sub ComCodeFrm_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Closed

        GiRunComCode = 0

    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Reads every row the query returns. Each row overwrites the same locals, so the labels show
    ''' only the last row read. With no ORDER BY, that row is whichever one the engine returns last.
    ''' </summary>
    Private Sub ftDisplayComCode()
        Dim i As Integer
        Dim GsComNo As Integer
        Dim GsComName As String
        Dim GsComPsn As String
        Dim GsComUptae As String
        Dim GsComJongmok As String
        Dim GsComEmail As String
        Dim GsComPost As String
        Dim GsComAddr As String
        Dim GsComTel As String
        Dim GsComHp As String
        Dim GsComFax As String
        Dim GsComSaupNo As String
        Dim GsComBank As String
        Dim GsComBankNo As String
        Dim GsComBankPsn As String

        ' GAdoCmd is shared, so this replaces its CommandText, and any other code using the
        ' command must set its own text again.
        GAdoCmd.CommandText = _
          " Select " & _
          " ComNo, ComName, ComPsn, " & _
          "         ComSaupNo, ComUptae, ComJongmok, ComEmail, " & _
          "         ComPost, ComAddr, ComTel, ComHp, ComFax, " & _
          "         ComBank, ComBankNo, ComBankPsn " & _
          " from    ComCode "
        Dim DR1 As SqlCeDataReader = GAdoCmd.ExecuteReader
        GsComNo = 0
        GsComName = ""
        GsComPsn = ""
        GsComSaupNo = ""
        GsComUptae = ""
        GsComJongmok = ""
        GsComEmail = ""
        GsComPost = ""
        GsComAddr = ""
        GsComTel = ""
        GsComHp = ""
        GsComFax = ""
        GsComBank = ""
        GsComBankNo = ""
        GsComBankPsn = ""

        ' The count exists only to tell the label code below whether at least one row was read.
        Dim RowCount As Long = 0
        Do Until DR1.Read = False
            RowCount = RowCount + 1
            ' Column positions are looked up by name on every row, so reordering the SELECT list
            ' does not break the reads.
            i = DR1.GetOrdinal("ComNo")
            ' The Boolean from IsDBNull is compared as text, and "False" means the column holds a
            ' value. A null ComNo becomes 0, and each null text column below becomes an empty
            ' string.
            If DR1.IsDBNull(i).ToString = "False" Then
                GsComNo = CInt(DR1.GetValue(i))
            Else
                GsComNo = 0
            End If

            i = DR1.GetOrdinal("ComName")
            If (DR1.IsDBNull(i).ToString = "False") Then
                ' Trim strips leading and trailing spaces, so a padded value such as "Acme   " is
                ' shown as "Acme".
                GsComName = Trim(DR1.GetString(i))
            Else
                GsComName = ""
            End If

            i = DR1.GetOrdinal("ComPsn")
            If DR1.IsDBNull(i).ToString = "False" Then
                GsComPsn = Trim(DR1.GetString(i))
            Else
                GsComPsn = ""
            End If

            i = DR1.GetOrdinal("ComSaupNo")
            If DR1.IsDBNull(i).ToString = "False" Then
                GsComSaupNo = Trim(DR1.GetString(i))
            Else
                GsComSaupNo = ""
            End If

            i = DR1.GetOrdinal("ComUptae")
            If DR1.IsDBNull(i).ToString = "False" Then
                GsComUptae = Trim(DR1.GetString(i))
            Else
                GsComUptae = ""
            End If

            i = DR1.GetOrdinal("ComJongmok")
            If DR1.IsDBNull(i).ToString = "False" Then
                GsComJongmok = Trim(DR1.GetString(i))
            Else
                GsComJongmok = ""
            End If

            i = DR1.GetOrdinal("ComEmail")
            If DR1.IsDBNull(i).ToString = "False" Then
                GsComEmail = Trim(DR1.GetString(i))
            Else
                GsComEmail = ""
            End If

            i = DR1.GetOrdinal("ComPost")
            If DR1.IsDBNull(i).ToString = "False" Then
                GsComPost = Trim(DR1.GetString(i))
            Else
                GsComPost = ""
            End If

            i = DR1.GetOrdinal("ComAddr")
            If DR1.IsDBNull(i).ToString = "False" Then
                GsComAddr = Trim(DR1.GetString(i))
            Else
                GsComAddr = ""
            End If

            i = DR1.GetOrdinal("ComTel")
            If DR1.IsDBNull(i).ToString = "False" Then
                GsComTel = Trim(DR1.GetString(i))
            Else
                GsComTel = ""
            End If

            i = DR1.GetOrdinal("ComHp")
            If DR1.IsDBNull(i).ToString = "False" Then
                GsComHp = Trim(DR1.GetString(i))
            Else
                GsComHp = ""
            End If

            i = DR1.GetOrdinal("ComFax")
            If DR1.IsDBNull(i).ToString = "False" Then
                GsComFax = Trim(DR1.GetString(i))
            Else
                GsComFax = ""
            End If
            i = DR1.GetOrdinal("ComBank")
            If DR1.IsDBNull(i).ToString = "False" Then
                GsComBank = Trim(DR1.GetString(i))
            Else
                GsComBank = ""
            End If
            i = DR1.GetOrdinal("ComBankNo")
            If DR1.IsDBNull(i).ToString = "False" Then
                GsComBankNo = Trim(DR1.GetString(i))
            Else
                GsComBankNo = ""
            End If
            i = DR1.GetOrdinal("ComBankPsn")
            If DR1.IsDBNull(i).ToString = "False" Then
                GsComBankPsn = Trim(DR1.GetString(i))
            Else
                GsComBankPsn = ""
            End If

        Loop

        ' The reader is closed before the labels are set, so the connection behind the shared
        ' command is free again for other queries.
        DR1.Close()
        ' When the table is empty, the labels keep whatever text they already had.
        If RowCount >= 1 Then
            ComNameLbl.Text = GsComName
            ComPsnLbl.Text = GsComPsn
            ' Only the business number goes through GsFormatSaupNo; every other field is shown
            ' exactly as trimmed.
            ComSaupNoLbl.Text = GsFormatSaupNo(GsComSaupNo)
            ComUptaeLbl.Text = GsComUptae
            ComJongmokLbl.Text = GsComJongmok
            ComEmailLbl.Text = GsComEmail
            ComPostLbl.Text = GsComPost
            ComAddrLbl.Text = GsComAddr
            ComTelLbl.Text = GsComTel
            ComHpLbl.Text = GsComHp
            ComFaxLbl.Text = GsComFax
            ComBankLbl.Text = GsComBank
            ComBankNoLbl.Text = GsComBankNo
            ComBankPsnLbl.Text = GsComBankPsn
        End If

    End Sub

End Class
