' Copies three tables, Manage, WelderixRegistry and WelderixEnvironment, from the server reached
' through SAdoCmd into the local SQL Server CE database reached through GAdoCmd, replacing each
' local table wholesale. Each receive method takes the same path: show the table name on the two
' labels, open a reader on the full server table, start a local transaction, delete every local
' row, then turn each server row into one local insert. Inside that path, NULL columns become ""
' or 0 and text is trimmed with embedded quotes doubled. The transaction is committed once the
' reader is exhausted, or rolled back and the exception rethrown. Both commands need open
' connections before a call, and the server reader stays open while the local inserts run.
' WelderixEnvironment also stores a second, transformed form of each EnvID.
Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form

#Region "Manage"

    '메뉴권한(Manage) 수신
    '19.02.19(화) 
    Private Sub ftRecvManage()

        '화면표시
        ChtMsg2Lbl.Text = "메뉴권한"
        ' The labels are set before the server query starts, so while a large table is read they
        ' show which settings table is being received.
        ChtMsg3Lbl.Text = "Manage"
        GtDoEvents()

        'List
        Dim sAdoRd As System.Data.SqlClient.SqlDataReader
        ' The server rows are ordered by MngPsnKey, then MngMnuID, and are inserted locally in
        ' that same order. The select names all seventeen columns that the later insert writes.
        SAdoCmd.CommandText = _
                " Select  MngPsnKey, MngMnuID, MngMnuName, " & _
                "         MngMnuAll, MngMnuView, MngKyolje, MngPrint, " & _
                "         MngSel1, MngSel2, MngSel3, MngSel4, MngSel5, " & _
                "        MngSel6, MngSel7, MngSel8, MngSel9, MngSel10 " & _
                " from    Manage " & _
                " Order by MngPsnKey, MngMnuID "
        ' This reader belongs to the server connection and stays open through the whole loop. Rows
        ' are streamed one at a time, and each one is inserted locally before the next Read.
        sAdoRd = SAdoCmd.ExecuteReader

        '기존자료 삭제
        Dim lRec As Long
        Dim sAdoTr As System.Data.SqlServerCe.SqlCeTransaction
        ' The transaction lives on the local connection only. Assigning it to GAdoCmd.Transaction
        ' enlists the delete and every insert that follows, so they commit or roll back as one
        ' unit.
        sAdoTr = GAdoCmd.Connection.BeginTransaction()
        GAdoCmd.Transaction = sAdoTr
        Try
        ' From here the local rows are gone, and server rows are inserted one at a time. If an
        ' insert throws partway, the delete and the inserts are rolled back together.
        GAdoCmd.CommandText = " Delete from Manage "
        lRec = GAdoCmd.ExecuteNonQuery

        Dim i As Long
        i = 0
        With sAdoRd
            ' The row variables are declared inside the loop, but both branches of every null
            ' check assign them. No value carries over from the previous row.
            While .Read
                i = i + 1

                '변수설정
                Dim sMngPsnKey As Decimal, sMngMnuID As String, sMngMnuName As String
                Dim sMngMnuAll As String, sMngMnuView As String, sMngKyolje As String, sMngPrint As String
                Dim sMngSel1 As String, sMngSel2 As String, sMngSel3 As String
                Dim sMngSel4 As String, sMngSel5 As String, sMngSel6 As String
                Dim sMngSel7 As String, sMngSel8 As String, sMngSel9 As String, sMngSel10 As String
                Dim lField As Integer, bNull As Boolean

                ' Each column is looked up by name and then tested with IsDBNull. When the test is
                ' False, the Boolean's text is "False", so the first branch takes the real value.
                ' A NULL MngPsnKey is stored as 0.
                lField = .GetOrdinal("MngPsnKey")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    ' GetValue returns an Object, and this assignment converts it implicitly to
                    ' Decimal. A server value that cannot convert throws here and stops the
                    ' receive, and the table is rolled back to its earlier rows.
                    sMngPsnKey = .GetValue(lField)
                Else
                    sMngPsnKey = 0
                End If

                ' GetString requires a string column and throws on any other type, which rolls the
                ' table back. Trim strips leading and trailing spaces, so a padded "M01   " is
                ' stored as "M01". A NULL becomes an empty string, never a database NULL.
                lField = .GetOrdinal("MngMnuID")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sMngMnuID = Trim(.GetString(lField))
                Else
                    sMngMnuID = ""
                End If

                lField = .GetOrdinal("MngMnuName")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sMngMnuName = Trim(.GetString(lField))
                Else
                    sMngMnuName = ""
                End If

                ' The four rights columns follow the same rule as the menu ID: trimmed text, or ""
                ' when NULL.
                lField = .GetOrdinal("MngMnuAll")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sMngMnuAll = Trim(.GetString(lField))
                Else
                    sMngMnuAll = ""
                End If

                lField = .GetOrdinal("MngMnuView")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sMngMnuView = Trim(.GetString(lField))
                Else
                    sMngMnuView = ""
                End If

                lField = .GetOrdinal("MngKyolje")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sMngKyolje = Trim(.GetString(lField))
                Else
                    sMngKyolje = ""
                End If

                lField = .GetOrdinal("MngPrint")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sMngPrint = Trim(.GetString(lField))
                Else
                    sMngPrint = ""
                End If

                ' MngSel1 through MngSel10 are each read independently by the same pattern. A NULL
                ' in one of them does not affect the others.
                lField = .GetOrdinal("MngSel1")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sMngSel1 = Trim(.GetString(lField))
                Else
                    sMngSel1 = ""
                End If

                lField = .GetOrdinal("MngSel2")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sMngSel2 = Trim(.GetString(lField))
                Else
                    sMngSel2 = ""
                End If

                lField = .GetOrdinal("MngSel3")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sMngSel3 = Trim(.GetString(lField))
                Else
                    sMngSel3 = ""
                End If

                lField = .GetOrdinal("MngSel4")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sMngSel4 = Trim(.GetString(lField))
                Else
                    sMngSel4 = ""
                End If

                lField = .GetOrdinal("MngSel5")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sMngSel5 = Trim(.GetString(lField))
                Else
                    sMngSel5 = ""
                End If

                lField = .GetOrdinal("MngSel6")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sMngSel6 = Trim(.GetString(lField))
                Else
                    sMngSel6 = ""
                End If

                lField = .GetOrdinal("MngSel7")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sMngSel7 = Trim(.GetString(lField))
                Else
                    sMngSel7 = ""
                End If

                lField = .GetOrdinal("MngSel8")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sMngSel8 = Trim(.GetString(lField))
                Else
                    sMngSel8 = ""
                End If

                lField = .GetOrdinal("MngSel9")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sMngSel9 = Trim(.GetString(lField))
                Else
                    sMngSel9 = ""
                End If

                lField = .GetOrdinal("MngSel10")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sMngSel10 = Trim(.GetString(lField))
                Else
                    sMngSel10 = ""
                End If

                '자료Insert
                GAdoCmd.CommandText = _
                        " Insert  into Manage " & _
                        "         ( " & _
                        "          MngPsnKey, MngMnuID, MngMnuName, " & _
                        "          MngMnuAll, MngMnuView, MngKyolje, MngPrint, " & _
                        "          MngSel1, MngSel2, MngSel3, MngSel4, MngSel5, " & _
                        "         MngSel6, MngSel7, MngSel8, MngSel9, MngSel10 " & _
                        "         )  Values " & _
                        " ( " & _
                        "          " & sMngPsnKey & ", '" & Replace(sMngMnuID, "'", "''") & "', '" & Replace(sMngMnuName, "'", "''") & "', " & _
                        "          '" & Replace(sMngMnuAll, "'", "''") & "', '" & Replace(sMngMnuView, "'", "''") & "', '" & Replace(sMngKyolje, "'", "''") & "', '" & Replace(sMngPrint, "'", "''") & "', " & _
                        "          '" & Replace(sMngSel1, "'", "''") & "', '" & Replace(sMngSel2, "'", "''") & "', '" & Replace(sMngSel3, "'", "''") & "', '" & Replace(sMngSel4, "'", "''") & "', '" & Replace(sMngSel5, "'", "''") & "', " & _
                        "         '" & Replace(sMngSel6, "'", "''") & "', '" & Replace(sMngSel7, "'", "''") & "', '" & Replace(sMngSel8, "'", "''") & "', '" & Replace(sMngSel9, "'", "''") & "', '" & Replace(sMngSel10, "'", "''") & "' " & _
                        "         ) "
                ' The values are spliced into the SQL text. Text goes inside single quotes with
                ' each embedded quote doubled, so a menu name It's is written as 'It''s'.
                ' MngPsnKey goes in unquoted as a number. Server NULLs arrive here as '' or 0.
                lRec = GAdoCmd.ExecuteNonQuery
            End While
            ' The reader is closed once the last row is inserted. The Finally block closes it
            ' again, which covers the paths where the loop was left by an exception.
            .Close()
        End With
            ' The commit happens only after every server row has been inserted. If the server
            ' table is empty, the commit leaves the local Manage table empty.
            sAdoTr.Commit()
        Catch
            ' Rolling back restores the rows the delete removed and drops any partial inserts.
            ' Throw then passes the original exception on to the caller unchanged.
            sAdoTr.Rollback()
            Throw
        Finally
            ' Clearing the property detaches GAdoCmd from the finished transaction. Commands run
            ' later on the same object then start outside it.
            GAdoCmd.Transaction = Nothing
            ' This runs on success and failure alike, so the server reader never stays open into
            ' the next receive that uses SAdoCmd.
            sAdoRd.Close()
        End Try
    End Sub

#End Region

#Region "WelderixRegistry"

    '설정값(WelderixRegistry) 수신
    '19.03.21(목) 
    Private Sub ftRecvWelderixRegistry()

        '화면표시
        ChtMsg2Lbl.Text = "설정값"
        ' The labels name the table under way before the server select begins.
        ChtMsg3Lbl.Text = "WelderixRegistry"
        GtDoEvents()

        'List
        Dim sAdoRd As System.Data.SqlClient.SqlDataReader
        ' Receives the whole server WelderixRegistry table, ordered by RegKey, and rebuilds the local
        ' WelderixRegistry table from it.
        SAdoCmd.CommandText = _
                " Select  RegKey, " & _
                "         RegInt, RegChar, RegText, RegBigo, " & _
                "         RegSss1, RegSss2, RegSss3, RegSss4, RegSss5 " & _
                " from    WelderixRegistry " & _
                " Order by RegKey "
        ' As with Manage, the select comes before the delete, so a failing server query leaves the
        ' local WelderixRegistry rows in place.
        sAdoRd = SAdoCmd.ExecuteReader

        '기존자료 삭제
        Dim lRec As Long
        Dim sAdoTr As System.Data.SqlServerCe.SqlCeTransaction
        ' As in Manage, this local transaction covers the delete and all the inserts, and GAdoCmd
        ' must carry it for those commands to be part of it.
        sAdoTr = GAdoCmd.Connection.BeginTransaction()
        GAdoCmd.Transaction = sAdoTr
        Try
        GAdoCmd.CommandText = " Delete from WelderixRegistry "
        ' From here, a failed insert rolls WelderixRegistry back to its earlier rows.
        lRec = GAdoCmd.ExecuteNonQuery

        Dim i As Long
        i = 0
        With sAdoRd
            ' One local insert is made per server row. Every row variable is assigned on both
            ' branches below, so nothing leaks between rows.
            While .Read
                i = i + 1

                '변수설정
                Dim sRegKey As String, lRegInt As Long, sRegChar As String, sRegText As String, sRegBigo As String
                Dim lRegSss1 As Long, lRegSss2 As Long, lRegSss3 As Long, lRegSss4 As Long, lRegSss5 As Long
                Dim lField As Integer, bNull As Boolean

                ' RegKey is text: GetString then Trim, or "" when NULL. A non-string column here
                ' throws and triggers the rollback.
                lField = .GetOrdinal("RegKey")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sRegKey = Trim(.GetString(lField))
                Else
                    sRegKey = ""
                End If

                ' GetValue returns an Object, which is converted implicitly to Long. A NULL RegInt
                ' becomes 0, and a value that cannot convert throws and rolls the table back.
                lField = .GetOrdinal("RegInt")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    lRegInt = .GetValue(lField)
                Else
                    lRegInt = 0
                End If

                lField = .GetOrdinal("RegChar")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sRegChar = Trim(.GetString(lField))
                Else
                    sRegChar = ""
                End If

                lField = .GetOrdinal("RegText")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sRegText = Trim(.GetString(lField))
                Else
                    sRegText = ""
                End If

                ' RegChar, RegText and RegBigo all use the trimmed-text rule, so each is stored as
                ' "" rather than NULL when the server has no value.
                lField = .GetOrdinal("RegBigo")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sRegBigo = Trim(.GetString(lField))
                Else
                    sRegBigo = ""
                End If

                ' RegSss1 through RegSss5 follow the RegInt rule: Long values, with 0 for NULL.
                lField = .GetOrdinal("RegSss1")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    lRegSss1 = .GetValue(lField)
                Else
                    lRegSss1 = 0
                End If

                lField = .GetOrdinal("RegSss2")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    lRegSss2 = .GetValue(lField)
                Else
                    lRegSss2 = 0
                End If

                lField = .GetOrdinal("RegSss3")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    lRegSss3 = .GetValue(lField)
                Else
                    lRegSss3 = 0
                End If

                lField = .GetOrdinal("RegSss4")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    lRegSss4 = .GetValue(lField)
                Else
                    lRegSss4 = 0
                End If

                lField = .GetOrdinal("RegSss5")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    lRegSss5 = .GetValue(lField)
                Else
                    lRegSss5 = 0
                End If

                '자료Insert
                GAdoCmd.CommandText = _
                        " Insert  into WelderixRegistry " & _
                        "         ( " & _
                        "          RegKey, " & _
                        "          RegInt, RegChar, RegText, RegBigo, " & _
                        "          RegSss1, RegSss2, RegSss3, RegSss4, RegSss5 " & _
                        "         )  Values " & _
                        " ( " & _
                        "          '" & Replace(sRegKey, "'", "''") & "', " & _
                        "          " & lRegInt & ", '" & Replace(sRegChar, "'", "''") & "', '" & Replace(sRegText, "'", "''") & "', '" & Replace(sRegBigo, "'", "''") & "', " & _
                        "          " & lRegSss1 & ", " & lRegSss2 & ", " & lRegSss3 & ", " & lRegSss4 & ", " & lRegSss5 & " " & _
                        "         ) "
                ' RegKey and the three text columns are quoted with embedded quotes doubled, and
                ' the six Long values go in unquoted. For example, RegKey A'B with RegInt NULL
                ' gives the values 'A''B', 0, and so on.
                lRec = GAdoCmd.ExecuteNonQuery
            End While
            .Close()
        End With
            ' After the commit, the local table holds exactly the server rows read, in RegKey
            ' order.
            sAdoTr.Commit()
        Catch
            ' The deleted rows come back, then the exception is rethrown for the caller to handle.
            sAdoTr.Rollback()
            Throw
        Finally
            ' Detaching the transaction and closing the reader run on both the success path and
            ' the failure path.
            GAdoCmd.Transaction = Nothing
            sAdoRd.Close()
        End Try
    End Sub

#End Region

#Region "WelderixEnvironment"

    '설정값(WelderixEnvironment) 수신
    '19.08.15(목)
    Private Sub ftRecvWelderixEnvironment()

        '화면표시
        ChtMsg2Lbl.Text = "설정값"
        ' The same label pair as the registry receive is used, with the table name in the second
        ' label.
        ChtMsg3Lbl.Text = "WelderixEnvironment"
        GtDoEvents()

        'List
        Dim sAdoRd As System.Data.SqlClient.SqlDataReader
        ' Receives the whole server WelderixEnvironment table, ordered by EnvID and EnvKey. The local
        ' table also gets EnvID2, which the server select does not return; it is filled below from
        ' EnvID.
        SAdoCmd.CommandText = _
                " Select  EnvID, EnvKey, " & _
                "         EnvInt, EnvChar, EnvText, EnvBigo, " & _
                "         EnvSss1, EnvSss2, EnvSss3, EnvSss4, EnvSss5 " & _
                " from    WelderixEnvironment " & _
                " Order by EnvID, EnvKey "
        ' The select comes before the delete, so a failing server query leaves the local
        ' WelderixEnvironment rows in place.
        sAdoRd = SAdoCmd.ExecuteReader

        '기존자료 삭제
        Dim lRec As Long
        Dim sAdoTr As System.Data.SqlServerCe.SqlCeTransaction
        ' This local transaction covers the delete and every insert of WelderixEnvironment rows.
        sAdoTr = GAdoCmd.Connection.BeginTransaction()
        GAdoCmd.Transaction = sAdoTr
        Try
        GAdoCmd.CommandText = " Delete from WelderixEnvironment "
        ' From here, a failed insert rolls WelderixEnvironment back to its earlier rows.
        lRec = GAdoCmd.ExecuteNonQuery

        Dim i As Long
        i = 0
        With sAdoRd
            ' Each server row becomes one local insert. The variables declared in the loop are all
            ' reassigned for every row.
            While .Read
                i = i + 1

                '변수설정
                Dim sEnvKey As String, lEnvInt As Long, sEnvChar As String, sEnvText As String, sEnvBigo As String
                Dim sEnvID As String, sEnvID2 As String
                Dim lEnvSss1 As Long, lEnvSss2 As Long, lEnvSss3 As Long, lEnvSss4 As Long, lEnvSss5 As Long
                Dim lField As Integer, bNull As Boolean

                ' EnvID is read as trimmed text, or "" when NULL. It is needed again after the
                ' other columns to derive the two stored ID forms.
                lField = .GetOrdinal("EnvID")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sEnvID = Trim(.GetString(lField))
                Else
                    sEnvID = ""
                End If

                lField = .GetOrdinal("EnvKey")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sEnvKey = Trim(.GetString(lField))
                Else
                    sEnvKey = ""
                End If

                ' EnvInt and EnvSss1 through EnvSss5 are converted implicitly from the Object that
                ' GetValue returns into Long, with 0 for NULL.
                lField = .GetOrdinal("EnvInt")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    lEnvInt = .GetValue(lField)
                Else
                    lEnvInt = 0
                End If

                ' EnvChar, EnvText and EnvBigo are trimmed text, stored as "" when the server
                ' value is NULL.
                lField = .GetOrdinal("EnvChar")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sEnvChar = Trim(.GetString(lField))
                Else
                    sEnvChar = ""
                End If

                lField = .GetOrdinal("EnvText")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sEnvText = Trim(.GetString(lField))
                Else
                    sEnvText = ""
                End If

                lField = .GetOrdinal("EnvBigo")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    sEnvBigo = Trim(.GetString(lField))
                Else
                    sEnvBigo = ""
                End If

                lField = .GetOrdinal("EnvSss1")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    lEnvSss1 = .GetValue(lField)
                Else
                    lEnvSss1 = 0
                End If

                lField = .GetOrdinal("EnvSss2")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    lEnvSss2 = .GetValue(lField)
                Else
                    lEnvSss2 = 0
                End If

                lField = .GetOrdinal("EnvSss3")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    lEnvSss3 = .GetValue(lField)
                Else
                    lEnvSss3 = 0
                End If

                lField = .GetOrdinal("EnvSss4")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    lEnvSss4 = .GetValue(lField)
                Else
                    lEnvSss4 = 0
                End If

                lField = .GetOrdinal("EnvSss5")
                bNull = .IsDBNull(lField)
                If bNull.ToString = "False" Then
                    lEnvSss5 = .GetValue(lField)
                Else
                    lEnvSss5 = 0
                End If

                ' EnvID2 keeps the trimmed server text of EnvID before EnvID itself is replaced.
                ' This order matters: swapping the two lines would store the transformed value in
                ' both columns.
                sEnvID2 = sEnvID
                ' The EnvID column receives sEnvID after it passes through basString.GsLow and
                ' then GsStringEncoding. EnvID2 holds the untransformed text, so the local row
                ' carries both forms of the same ID.
                sEnvID = GsStringEncoding(basString.GsLow(sEnvID))

                '자료Insert
                GAdoCmd.CommandText = _
                        " Insert  into WelderixEnvironment " & _
                        "         ( " & _
                        "          EnvID, EnvID2, EnvKey, " & _
                        "          EnvInt, EnvChar, EnvText, EnvBigo, " & _
                        "          EnvSss1, EnvSss2, EnvSss3, EnvSss4, EnvSss5 " & _
                        "         )  Values " & _
                        " ( " & _
                        "          '" & Replace(sEnvID, "'", "''") & "', '" & Replace(sEnvID2, "'", "''") & "', '" & Replace(sEnvKey, "'", "''") & "', " & _
                        "          " & lEnvInt & ", '" & Replace(sEnvChar, "'", "''") & "', '" & Replace(sEnvText, "'", "''") & "', '" & Replace(sEnvBigo, "'", "''") & "', " & _
                        "          " & lEnvSss1 & ", " & lEnvSss2 & ", " & lEnvSss3 & ", " & lEnvSss4 & ", " & lEnvSss5 & " " & _
                        "         ) "
                ' Both ID forms are quoted with embedded quotes doubled, as are EnvKey and the
                ' three text columns. The six Long values are written unquoted.
                lRec = GAdoCmd.ExecuteNonQuery
            End While
            .Close()
        End With
            ' The commit happens only once every row has been inserted. If the server table is
            ' empty, the local table is left empty.
            sAdoTr.Commit()
        Catch
            ' The rollback restores the local WelderixEnvironment rows as they were before the
            ' delete, then the exception is rethrown.
            sAdoTr.Rollback()
            Throw
        Finally
            ' Detaching the transaction keeps later GAdoCmd commands outside it, and the server
            ' reader is closed whatever the outcome.
            GAdoCmd.Transaction = Nothing
            sAdoRd.Close()
        End Try
    End Sub

#End Region

End Class
