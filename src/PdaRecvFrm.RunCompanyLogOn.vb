' Pulls chosen reference and period data from a SQL Server source into a local SQL Server CE store
' when the receive button is pressed. The click handler first computes a year and month range and
' checks the connection. It then calls the transfer methods for each ticked box, in a fixed order,
' while the form is disabled. Each transfer method here reads rows through the shared sAdoCmd,
' deletes all rows of the matching local table through the shared gAdoCmd inside a transaction,
' and inserts the rows one by one with parameters. A failure rolls back only the table in
' progress, so tables committed earlier stay replaced.
Option Strict Off
Option Explicit On

Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form

#Region "자료 수신 Button - ChtEnterCmd_Click()"
    ''' <summary>
    ''' Handles the receive button. Nothing is transferred unless the connection check returns 1 and
    ''' the user answers Yes. The company name refresh and the authority reads at the end run
    ''' whenever the connection check passes, even after a No answer.
    ''' </summary>
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click

        ' Runs before anything else, ahead of the reads of fiStYear, fiStMon, fiEdYear, fiEdMon
        ' and fiMon below.
        ftComputeStEdDate()

        ' Any result other than 1 ends the handler at once, so none of the refresh steps after the
        ' question run either.
        If fiWelderixDbConnect <> 1 Then
            Exit Sub
        End If

        If MsgBox("자료 수신을 할까요 ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            ' Msg1 holds the overall status, while each transfer method writes its own caption and
            ' table name into Msg2 and Msg3.
            ChtMsg1Lbl.Text = "자료 수신 작업중 !"
            ChtMsg2Lbl.Text = ""
            ChtMsg3Lbl.Text = ""

            GtMouseWait(1)

            ' Disabling the button and the whole form stops further clicks from starting a second
            ' receive while this one runs. The Finally below turns both back on even when a
            ' transfer throws.
            ChtEnterCmd.Enabled = False
            Enabled = False
            GtDoEvents()

            ' There is no Catch here, so a transfer error passes out of the handler after the
            ' Finally. The completion message and the refresh steps after End Try are then
            ' skipped.
            Try

            If ChkComCode.Checked = True Then ftRecvComCode()
            ' LogOn is received before LogOns, and both come under the same box.
            If ChkIdPass.Checked = True Then
                ftRecvLogOn()
                ftRecvLogOns()
            End If
            If ChkManage.Checked = True Then ftRecvManage()
            If ChkSetts.Checked = True Then
                ftRecvWelderixRegistry()
                ftRecvWelderixEnvironment()
            End If
            ' GdsCode, GdsAbcd and GdsBarcode are received together, in this order, whenever the
            ' box is ticked.
            If ChkGdsCode.Checked = True Then
                ftRecvGdsCode()
                ftRecvGdsAbcd()
                ftRecvGdsBarcode()
            End If
            If ChkPsnCode.Checked = True Then ftRecvPsnCode()
            If ChkTrsCode.Checked = True Then ftRecvTrsCode()

            If ChkExtCode.Checked = True Then ftRecvExtCode()

            ' With ChkAllDown ticked the ftRecv methods run; otherwise the GtRecv...Sel methods
            ' run with the same boxes and the same arguments. Both branches must be kept in step
            ' when a data set is added.
            If ChkAllDown.Checked Then
                If ChkTrsPris.Checked = True Then ftRecvTrsPris()
                If ChkMipPris.Checked = True Then ftRecvGdsLmip()
                If ChkMchPris.Checked = True Then ftRecvGdsLmch()

                ' An fiMon of zero or less skips every range-based set below, even if its box is
                ' ticked; the price sets above do not depend on it.
                If fiMon > 0 Then
                    ' One pair of methods serves two boxes, and the last argument tells them
                    ' apart: 1 for ChkMipChit, 2 for ChkMchChit. ChkCarChit and ChkExtChit share
                    ' ftRecvExtChit and ftRecvExtGods the same way, and each chit call comes
                    ' before its goods call.
                    If ChkMipChit.Checked = True Then
                        ftRecvMipChit(fiStYear, fiStMon, fiEdYear, fiEdMon, 1)
                        ftRecvMipGods(fiStYear, fiStMon, fiEdYear, fiEdMon, 1)
                    End If
                    If ChkMchChit.Checked = True Then
                        ftRecvMipChit(fiStYear, fiStMon, fiEdYear, fiEdMon, 2)
                        ftRecvMipGods(fiStYear, fiStMon, fiEdYear, fiEdMon, 2)
                    End If
                    If ChkCarChit.Checked = True Then
                        ftRecvExtChit(fiStYear, fiStMon, fiEdYear, fiEdMon, 1)
                        ftRecvExtGods(fiStYear, fiStMon, fiEdYear, fiEdMon, 1)
                    End If
                    If ChkExtChit.Checked = True Then
                        ftRecvExtChit(fiStYear, fiStMon, fiEdYear, fiEdMon, 2)
                        ftRecvExtGods(fiStYear, fiStMon, fiEdYear, fiEdMon, 2)
                    End If

                    ' Master sets take only the year and month range, with no selector argument.
                    If ChkGdsMast.Checked = True Then ftRecvGdsMast(fiStYear, fiStMon, fiEdYear, fiEdMon)
                    If ChkPsnMast.Checked = True Then
                        ftRecvPsnMast(fiStYear, fiStMon, fiEdYear, fiEdMon)
                        ftRecvPtsList(fiStYear, fiStMon, fiEdYear, fiEdMon)
                    End If
                    If ChkTrsMast.Checked = True Then ftRecvTrsMast(fiStYear, fiStMon, fiEdYear, fiEdMon)
                    If ChkCarMast.Checked = True Then ftRecvCarMast(fiStYear, fiStMon, fiEdYear, fiEdMon)
                    If ChkBnkMast.Checked = True Then ftRecvBnkMast(fiStYear, fiStMon, fiEdYear, fiEdMon)
                    If ChkExtMast.Checked = True Then ftRecvExtMast(fiStYear, fiStMon, fiEdYear, fiEdMon)
                End If
            Else
                If ChkTrsPris.Checked = True Then GtRecvTrsPrisSel()
                If ChkMipPris.Checked = True Then GtRecvGdsLmipSel()
                If ChkMchPris.Checked = True Then GtRecvGdsLmchSel()

                If fiMon > 0 Then
                    If ChkMipChit.Checked = True Then
                        GtRecvMipChitSel(fiStYear, fiStMon, fiEdYear, fiEdMon, 1)
                        GtRecvMipGodsSel(fiStYear, fiStMon, fiEdYear, fiEdMon, 1)
                    End If
                    If ChkMchChit.Checked = True Then
                        GtRecvMipChitSel(fiStYear, fiStMon, fiEdYear, fiEdMon, 2)
                        GtRecvMipGodsSel(fiStYear, fiStMon, fiEdYear, fiEdMon, 2)
                    End If
                    If ChkCarChit.Checked = True Then
                        GtRecvExtChitSel(fiStYear, fiStMon, fiEdYear, fiEdMon, 1)
                        GtRecvExtGodsSel(fiStYear, fiStMon, fiEdYear, fiEdMon, 1)
                    End If
                    If ChkExtChit.Checked = True Then
                        GtRecvExtChitSel(fiStYear, fiStMon, fiEdYear, fiEdMon, 2)
                        GtRecvExtGodsSel(fiStYear, fiStMon, fiEdYear, fiEdMon, 2)
                    End If

                    If ChkGdsMast.Checked = True Then GtRecvGdsMastSel(fiStYear, fiStMon, fiEdYear, fiEdMon)
                    If ChkPsnMast.Checked = True Then
                        GtRecvPsnMastSel(fiStYear, fiStMon, fiEdYear, fiEdMon)
                        GtRecvPtsListSel(fiStYear, fiStMon, fiEdYear, fiEdMon)
                    End If
                    If ChkTrsMast.Checked = True Then GtRecvTrsMastSel(fiStYear, fiStMon, fiEdYear, fiEdMon)
                    If ChkCarMast.Checked = True Then GtRecvCarMastSel(fiStYear, fiStMon, fiEdYear, fiEdMon)
                    If ChkBnkMast.Checked = True Then GtRecvBnkMastSel(fiStYear, fiStMon, fiEdYear, fiEdMon)
                    If ChkExtMast.Checked = True Then GtRecvExtMastSel(fiStYear, fiStMon, fiEdYear, fiEdMon)
                End If
            End If

            Finally
            ' Runs on success and on failure, so the form, the button and the cursor are restored
            ' either way.
            Enabled() = True
            ChtEnterCmd.Enabled = True
            GtMouseWait(0)
            End Try

            ' Reached only when every selected transfer finished without an exception.
            ChtMsg1Lbl.Text = "수신완료"
            ChtMsg2Lbl.Text = ""
            ChtMsg3Lbl.Text = ""
        End If

        GtDisplayComName()

        ' Reread here whether or not anything was received.
        gsWelderixSpecialID = GsGetRegistry("WelderixSpecialID", 0)

        ' Menu authority for the two codes is read again after the receive attempt.
        giMipIikView = GiMenuAuthority("pda09001")
        giMchIikView = GiMenuAuthority("pda09002")
        ' Only 1 and -1 are kept; any other result, for example 2, is stored as 0.
        If giMipIikView <> 1 And giMipIikView <> -1 Then giMipIikView = 0
        If giMchIikView <> 1 And giMchIikView <> -1 Then giMchIikView = 0

    End Sub
#End Region

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Close()
    End Sub

    ''' <summary>
    ''' Replaces the local ComCode table with the server's rows, inserted in ComNo order.
    ''' </summary>
    Private Sub ftRecvComCode()

        ChtMsg2Lbl.Text = "상호명"
        ChtMsg3Lbl.Text = "ComCode"

        GtDoEvents()

        ' The server command only reads; all writes go through gAdoCmd against the local
        ' connection.
        sAdoCmd.CommandText = _
        " Select " & _
        " ComNo, ComName, ComPsn," & _
        "          ComSaupNo, ComUptae, ComJongmok," & _
        "          ComGubun, ComPost, ComAddr," & _
        "          ComTel, ComFax, ComHomePage, ComEMail, ComHp," & _
        "          ComBank, ComBankNo, ComBankPsn " & _
        " from    ComCode " & _
        " Order by ComNo "

        Dim DgR As SqlClient.SqlDataReader

        ' The reader is opened before the local transaction begins and stays open through the
        ' whole loop. It is closed in the Finally so the next transfer method can open its own
        ' reader on sAdoCmd.
        DgR = sAdoCmd.ExecuteReader()
        ' The delete and every insert share this transaction, so the local table is either fully
        ' replaced or left as it was.
        Dim GTrn As SqlServerCe.SqlCeTransaction = GAdoCmd.Connection.BeginTransaction()
        GAdoCmd.Transaction = GTrn

        Try

        ' The delete has no condition, so it clears the whole table. An empty server result leaves
        ' ComCode empty, and a failure in the loop rolls the table back to its earlier rows.
        gAdoCmd.CommandText = " Delete from ComCode "
        Dim iRowsAffected As Long = gAdoCmd.ExecuteNonQuery()
        Dim iR As Long = 0

        Dim iComNo As Integer
        Dim sComName As String
        Dim sComPsn As String
        Dim sComSaupNo As String
        Dim sComUptae As String
        Dim sComJongmok As String
        Dim sComGubun As String
        Dim sComPost As String
        Dim sComAddr As String
        Dim sComTel As String
        Dim sComFax As String
        Dim sComHomePage As String
        Dim sComEMail As String
        Dim sComHp As String
        Dim sComBank As String
        Dim sComBankNo As String
        Dim sComBankPsn As String

        Do While DgR.Read()
            iR = iR + 1       'Increment each time 
            Dim iOrd As Integer

            iOrd = DgR.GetOrdinal("ComNo")
            ' IsDBNull is compared through its text form, and "False" means the column holds a
            ' value. Null columns become 0 for numbers and an empty string for text. Text values
            ' are trimmed, so "  A1 " is stored as "A1".
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                ' With Option Strict Off, the object from GetValue is converted to Integer on
                ' assignment.
                iComNo = DgR.GetValue(iOrd)
            Else
                iComNo = 0
            End If

            iOrd = DgR.GetOrdinal("ComName")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sComName = Trim(DgR.GetString(iOrd))
            Else
                sComName = ""
            End If

            iOrd = DgR.GetOrdinal("ComPsn")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sComPsn = Trim(DgR.GetString(iOrd))
            Else
                sComPsn = ""
            End If

            iOrd = DgR.GetOrdinal("ComSaupNo")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sComSaupNo = Trim(DgR.GetString(iOrd))
            Else
                sComSaupNo = ""
            End If

            iOrd = DgR.GetOrdinal("ComUptae")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sComUptae = Trim(DgR.GetString(iOrd))
            Else
                sComUptae = ""
            End If

            iOrd = DgR.GetOrdinal("ComJongmok")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sComJongmok = Trim(DgR.GetString(iOrd))
            Else
                sComJongmok = ""
            End If

            iOrd = DgR.GetOrdinal("ComGubun")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sComGubun = Trim(DgR.GetString(iOrd))
            Else
                sComGubun = ""
            End If

            iOrd = DgR.GetOrdinal("ComPost")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sComPost = Trim(DgR.GetString(iOrd))
            Else
                sComPost = ""
            End If

            iOrd = DgR.GetOrdinal("ComAddr")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sComAddr = Trim(DgR.GetString(iOrd))
            Else
                sComAddr = ""
            End If

            iOrd = DgR.GetOrdinal("ComTel")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sComTel = Trim(DgR.GetString(iOrd))
            Else
                sComTel = ""
            End If

            iOrd = DgR.GetOrdinal("ComFax")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sComFax = Trim(DgR.GetString(iOrd))
            Else
                sComFax = ""
            End If

            iOrd = DgR.GetOrdinal("ComHomePage")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sComHomePage = Trim(DgR.GetString(iOrd))
            Else
                sComHomePage = ""
            End If

            iOrd = DgR.GetOrdinal("ComEMail")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sComEMail = Trim(DgR.GetString(iOrd))
            Else
                sComEMail = ""
            End If

            iOrd = DgR.GetOrdinal("ComHp")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sComHp = Trim(DgR.GetString(iOrd))
            Else
                sComHp = ""
            End If

            iOrd = DgR.GetOrdinal("ComBank")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sComBank = Trim(DgR.GetString(iOrd))
            Else
                sComBank = ""
            End If

            iOrd = DgR.GetOrdinal("ComBankNo")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sComBankNo = Trim(DgR.GetString(iOrd))
            Else
                sComBankNo = ""
            End If

            iOrd = DgR.GetOrdinal("ComBankPsn")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sComBankPsn = Trim(DgR.GetString(iOrd))
            Else
                sComBankPsn = ""
            End If

            ' Setting the text inside the loop replaces the delete statement on the first row and
            ' is simply repeated on later rows.
            gAdoCmd.CommandText = _
            " Insert " & _
            " into ComCode " & _
            "         (" & _
            "           ComNo, ComName, ComPsn," & _
            "           ComSaupNo, ComUptae, ComJongmok," & _
            "           ComGubun, ComPost, ComAddr," & _
            "           ComTel, ComFax, ComHomePage, ComEMail, ComHp," & _
            "           ComBank, ComBankNo, ComBankPsn" & _
            "          ) " & _
            " Values " & _
            " (" & _
            "           @ComNo, @ComName, @ComPsn," & _
            "           @ComSaupNo, @ComUptae, @ComJongmok," & _
            "           @ComGubun, @ComPost, @ComAddr," & _
            "           @ComTel, @ComFax, @ComHomePage, @ComEMail, @ComHp," & _
            "           @ComBank, @ComBankNo, @ComBankPsn" & _
            "          ) "

            ' Parameters are cleared before adding because gAdoCmd is shared and may still hold
            ' parameters from an earlier command. The clear after the insert leaves it empty for
            ' the next user.
            gAdoCmd.Parameters.Clear()
            gAdoCmd.Parameters.AddWithValue("@ComNo", iComNo)
            gAdoCmd.Parameters.AddWithValue("@ComName", sComName)
            gAdoCmd.Parameters.AddWithValue("@ComPsn", sComPsn)
            gAdoCmd.Parameters.AddWithValue("@ComSaupNo", sComSaupNo)
            gAdoCmd.Parameters.AddWithValue("@ComUptae", sComUptae)
            gAdoCmd.Parameters.AddWithValue("@ComJongmok", sComJongmok)
            gAdoCmd.Parameters.AddWithValue("@ComGubun", sComGubun)
            gAdoCmd.Parameters.AddWithValue("@ComPost", sComPost)
            gAdoCmd.Parameters.AddWithValue("@ComAddr", sComAddr)
            gAdoCmd.Parameters.AddWithValue("@ComTel", sComTel)
            gAdoCmd.Parameters.AddWithValue("@ComFax", sComFax)
            gAdoCmd.Parameters.AddWithValue("@ComHomePage", sComHomePage)
            gAdoCmd.Parameters.AddWithValue("@ComEMail", sComEMail)
            gAdoCmd.Parameters.AddWithValue("@ComHp", sComHp)
            gAdoCmd.Parameters.AddWithValue("@ComBank", sComBank)
            gAdoCmd.Parameters.AddWithValue("@ComBankNo", sComBankNo)
            gAdoCmd.Parameters.AddWithValue("@ComBankPsn", sComBankPsn)

            ' One local insert per server row.
            iRowsAffected = gAdoCmd.ExecuteNonQuery()

            gAdoCmd.Parameters.Clear()

        Loop
        GTrn.Commit()
        Catch
            ' The rollback undoes the delete as well as any inserts, then the exception is
            ' rethrown to the click handler.
            GTrn.Rollback()
            Throw
        Finally
            ' Detaching the transaction stops later commands on the shared gAdoCmd from carrying a
            ' finished transaction.
            GAdoCmd.Transaction = Nothing
        DgR.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the local LogOn table with the server rows ordered by LogID, inside one transaction
    ''' like ftRecvComCode.
    ''' </summary>
    Private Sub ftRecvLogOn()

        ChtMsg2Lbl.Text = "아이디"
        ChtMsg3Lbl.Text = "LogOn"

        GtDoEvents()

        sAdoCmd.CommandText = _
        " Select " & _
        " LogID, LogPWD, LogPsnKey, LogBigo," & _
        "          LogSel1, LogSel2, LogSel3, LogSel4, LogSel5," & _
        "          LogSel6, LogSel7, LogSel8, LogSel9, LogSel10 " & _
        " from    LogOn " & _
        " Order by LogID "

        Dim DgR As SqlClient.SqlDataReader

        DgR = sAdoCmd.ExecuteReader()
        Dim GTrn As SqlServerCe.SqlCeTransaction = GAdoCmd.Connection.BeginTransaction()
        GAdoCmd.Transaction = GTrn
        Try

        ' As with ComCode, this empties LogOn before the inserts. LogOns is received next in its
        ' own transaction, so a failure there leaves LogOn already replaced.
        gAdoCmd.CommandText = " Delete from LogOn "
        Dim iRowsAffected As Long = gAdoCmd.ExecuteNonQuery()
        Dim iR As Long = 0

        Dim sLogID As String
        Dim sLogPWD As String
        ' LogPsnKey is held as Decimal, and a null key is stored as 0.
        Dim iLogPsnKey As Decimal
        Dim sLogBigo As String
        Dim sLogSel1 As String
        Dim sLogSel2 As String
        Dim sLogSel3 As String
        Dim sLogSel4 As String
        Dim sLogSel5 As String
        Dim sLogSel6 As String
        Dim sLogSel7 As String
        Dim sLogSel8 As String
        Dim sLogSel9 As String
        Dim sLogSel10 As String

        Do While DgR.Read()
            iR = iR + 1       'Increment each time 
            Dim iOrd As Integer

            iOrd = DgR.GetOrdinal("LogID")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sLogID = Trim(DgR.GetString(iOrd))
            Else
                sLogID = ""
            End If

            iOrd = DgR.GetOrdinal("LogPWD")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sLogPWD = Trim(DgR.GetString(iOrd))
            Else
                sLogPWD = ""
            End If

            iOrd = DgR.GetOrdinal("LogPsnKey")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                iLogPsnKey = DgR.GetValue(iOrd)
            Else
                iLogPsnKey = 0
            End If

            iOrd = DgR.GetOrdinal("LogBigo")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sLogBigo = Trim(DgR.GetString(iOrd))
            Else
                sLogBigo = ""
            End If

            iOrd = DgR.GetOrdinal("LogSel1")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sLogSel1 = Trim(DgR.GetString(iOrd))
            Else
                sLogSel1 = ""
            End If

            iOrd = DgR.GetOrdinal("LogSel2")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sLogSel2 = Trim(DgR.GetString(iOrd))
            Else
                sLogSel2 = ""
            End If

            iOrd = DgR.GetOrdinal("LogSel3")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sLogSel3 = Trim(DgR.GetString(iOrd))
            Else
                sLogSel3 = ""
            End If

            iOrd = DgR.GetOrdinal("LogSel4")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sLogSel4 = Trim(DgR.GetString(iOrd))
            Else
                sLogSel4 = ""
            End If

            iOrd = DgR.GetOrdinal("LogSel5")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sLogSel5 = Trim(DgR.GetString(iOrd))
            Else
                sLogSel5 = ""
            End If

            iOrd = DgR.GetOrdinal("LogSel6")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sLogSel6 = Trim(DgR.GetString(iOrd))
            Else
                sLogSel6 = ""
            End If

            iOrd = DgR.GetOrdinal("LogSel7")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sLogSel7 = Trim(DgR.GetString(iOrd))
            Else
                sLogSel7 = ""
            End If

            iOrd = DgR.GetOrdinal("LogSel8")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sLogSel8 = Trim(DgR.GetString(iOrd))
            Else
                sLogSel8 = ""
            End If

            iOrd = DgR.GetOrdinal("LogSel9")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sLogSel9 = Trim(DgR.GetString(iOrd))
            Else
                sLogSel9 = ""
            End If

            iOrd = DgR.GetOrdinal("LogSel10")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sLogSel10 = Trim(DgR.GetString(iOrd))
            Else
                sLogSel10 = ""
            End If

            ' Column names and parameter names match one to one. The password column is copied as
            ' received and trimmed like the other text columns.
            gAdoCmd.CommandText = _
            " Insert " & _
            " into LogOn " & _
            "         (" & _
            "           LogID, LogPWD, LogPsnKey, LogBigo," & _
            "           LogSel1, LogSel2, LogSel3, LogSel4, LogSel5," & _
            "           LogSel6, LogSel7, LogSel8, LogSel9, LogSel10" & _
            "          ) " & _
            " Values " & _
            " (" & _
            "           @LogID, @LogPWD, @LogPsnKey, @LogBigo," & _
            "           @LogSel1, @LogSel2, @LogSel3, @LogSel4, @LogSel5," & _
            "           @LogSel6, @LogSel7, @LogSel8, @LogSel9, @LogSel10" & _
            "          ) "

            gAdoCmd.Parameters.Clear()
            gAdoCmd.Parameters.AddWithValue("@LogID", sLogID)
            gAdoCmd.Parameters.AddWithValue("@LogPWD", sLogPWD)
            gAdoCmd.Parameters.AddWithValue("@LogPsnKey", iLogPsnKey)
            gAdoCmd.Parameters.AddWithValue("@LogBigo", sLogBigo)
            gAdoCmd.Parameters.AddWithValue("@LogSel1", sLogSel1)
            gAdoCmd.Parameters.AddWithValue("@LogSel2", sLogSel2)
            gAdoCmd.Parameters.AddWithValue("@LogSel3", sLogSel3)
            gAdoCmd.Parameters.AddWithValue("@LogSel4", sLogSel4)
            gAdoCmd.Parameters.AddWithValue("@LogSel5", sLogSel5)
            gAdoCmd.Parameters.AddWithValue("@LogSel6", sLogSel6)
            gAdoCmd.Parameters.AddWithValue("@LogSel7", sLogSel7)
            gAdoCmd.Parameters.AddWithValue("@LogSel8", sLogSel8)
            gAdoCmd.Parameters.AddWithValue("@LogSel9", sLogSel9)
            gAdoCmd.Parameters.AddWithValue("@LogSel10", sLogSel10)

            iRowsAffected = gAdoCmd.ExecuteNonQuery()

            gAdoCmd.Parameters.Clear()

        Loop
        GTrn.Commit()
        Catch
            GTrn.Rollback()
            Throw
        Finally
            GAdoCmd.Transaction = Nothing
        DgR.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the local LogOns table from the server, ordered by LgsPsnKey, with the same
    ''' delete-then-insert transaction as the other two methods.
    ''' </summary>
    Private Sub ftRecvLogOns()

        ChtMsg2Lbl.Text = "아이디"
        ChtMsg3Lbl.Text = "LogOns"

        GtDoEvents()

        sAdoCmd.CommandText = _
        " Select " & _
        " LgsPsnKey, LgsPWD," & _
        "          LgsSel1, LgsSel2, LgsSel3, LgsSel4, LgsSel5 " & _
        " from    LogOns " & _
        " Order by LgsPsnKey "

        Dim DgR As SqlClient.SqlDataReader

        DgR = sAdoCmd.ExecuteReader()
        Dim GTrn As SqlServerCe.SqlCeTransaction = GAdoCmd.Connection.BeginTransaction()
        GAdoCmd.Transaction = GTrn
        Try

        gAdoCmd.CommandText = " Delete from LogOns "
        Dim iRowsAffected As Long = gAdoCmd.ExecuteNonQuery()
        Dim iR As Long = 0

        Dim iLgsPsnKey As Decimal
        Dim sLgsPWD As String
        Dim sLgsSel1 As String
        Dim sLgsSel2 As String
        Dim sLgsSel3 As String
        Dim sLgsSel4 As String
        Dim sLgsSel5 As String

        Do While DgR.Read()
            iR = iR + 1       'Increment each time 
            Dim iOrd As Integer

            ' A null LgsPsnKey becomes 0, so several null keys arrive as several rows with key 0.
            iOrd = DgR.GetOrdinal("LgsPsnKey")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                iLgsPsnKey = DgR.GetValue(iOrd)
            Else
                iLgsPsnKey = 0
            End If

            iOrd = DgR.GetOrdinal("LgsPWD")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sLgsPWD = Trim(DgR.GetString(iOrd))
            Else
                sLgsPWD = ""
            End If

            iOrd = DgR.GetOrdinal("LgsSel1")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sLgsSel1 = Trim(DgR.GetString(iOrd))
            Else
                sLgsSel1 = ""
            End If

            iOrd = DgR.GetOrdinal("LgsSel2")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sLgsSel2 = Trim(DgR.GetString(iOrd))
            Else
                sLgsSel2 = ""
            End If

            iOrd = DgR.GetOrdinal("LgsSel3")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sLgsSel3 = Trim(DgR.GetString(iOrd))
            Else
                sLgsSel3 = ""
            End If

            iOrd = DgR.GetOrdinal("LgsSel4")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sLgsSel4 = Trim(DgR.GetString(iOrd))
            Else
                sLgsSel4 = ""
            End If

            iOrd = DgR.GetOrdinal("LgsSel5")
            If DgR.IsDBNull(iOrd).ToString = "False" Then
                sLgsSel5 = Trim(DgR.GetString(iOrd))
            Else
                sLgsSel5 = ""
            End If

            gAdoCmd.CommandText = _
            " Insert " & _
            " into LogOns " & _
            "         (" & _
            "           LgsPsnKey, LgsPWD," & _
            "           LgsSel1, LgsSel2, LgsSel3, LgsSel4, LgsSel5" & _
            "          ) " & _
            " Values " & _
            " (" & _
            "           @LgsPsnKey, @LgsPWD," & _
            "           @LgsSel1, @LgsSel2, @LgsSel3, @LgsSel4, @LgsSel5" & _
            "          ) "

            gAdoCmd.Parameters.Clear()
            gAdoCmd.Parameters.AddWithValue("@LgsPsnKey", iLgsPsnKey)
            gAdoCmd.Parameters.AddWithValue("@LgsPWD", sLgsPWD)
            gAdoCmd.Parameters.AddWithValue("@LgsSel1", sLgsSel1)
            gAdoCmd.Parameters.AddWithValue("@LgsSel2", sLgsSel2)
            gAdoCmd.Parameters.AddWithValue("@LgsSel3", sLgsSel3)
            gAdoCmd.Parameters.AddWithValue("@LgsSel4", sLgsSel4)
            gAdoCmd.Parameters.AddWithValue("@LgsSel5", sLgsSel5)

            iRowsAffected = gAdoCmd.ExecuteNonQuery()

            gAdoCmd.Parameters.Clear()

        Loop
        ' Commit makes the delete and the inserts visible together; an exception before it goes to
        ' the Catch.
        GTrn.Commit()
        Catch
            GTrn.Rollback()
            Throw
        Finally
            GAdoCmd.Transaction = Nothing
        DgR.Close()
        End Try

    End Sub
End Class
