' Shows a read-only detail view of one personnel record held in a local SQL Server Compact table.
' When the form loads, it queries PsnCode for the number held in GcPsnCodeNos. Each column of the
' matching row is copied into a local variable, with null mapped to an empty string or zero, and a
' subset is then formatted into labels. The query runs on the shared GAdoCmd command, whose
' parameters are cleared before and after use. A shared flag, GiRunPsnCode, is 1 from Load until
' the form's Closed event sets it back to 0.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports bbpdaapi

''' <summary>
''' The form keeps no fields of its own. Its inputs and outputs pass through the globals
''' GcPsnCodeNos, GAdoCmd and GiRunPsnCode, so those must be set up before the form is shown.
''' </summary>
Public Class PsnCodeFrm

    ''' <summary>
    ''' The steps run in order: the call with 0, raising the flag, then filling the labels from the
    ''' database. If no row matches, the labels keep whatever text they already had.
    ''' </summary>
    Private Sub PsnCodeFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GtMouseWait(0)
        ' Stays 1 for as long as this form is open. The Closed handler puts it back to 0, so the
        ' pair brackets the form's lifetime.
        GiRunPsnCode = 1

        Call ftDisplayPsnCode()
    End Sub

    ''' <summary>
    ''' Closing the form raises Closed, which is where GiRunPsnCode is reset. Nothing else needs to
    ''' happen here.
    ''' </summary>
    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Reads the row whose PcdNo equals GcPsnCodeNos and writes formatted values into the labels.
    ''' Every selected column is read into a local, but only some of those locals reach the screen.
    ''' Text values are trimmed and numeric values are converted to Decimal or Long.
    ''' </summary>
    Private Sub ftDisplayPsnCode()

        Dim oRd As SqlCeDataReader
        Dim iFldNo As Integer
        Dim lRecCnt As Long
        Dim cPcdBank, cPcdBankNo, cPcdBankPsn, cPcdBigo1, cPcdBigo2 As String
        Dim nPcdKey As Decimal
        Dim nPcdNo As Decimal = 0
        Dim cPcdName As String = ""
        Dim cPcdHanja, cPcdJumin, cPcdEmail As String
        Dim cPcdBirthSel, cPcdBirth As String
        Dim lPcdFamily As Long
        Dim nPcdGrubKey, nPcdBuru1Key, nPcdBuru2Key, nPcdBuru3Key As Decimal
        Dim cPcdBuseo, cPcdCarNumber, cPcdJickcheck As String
        Dim cPcdBlood, cPcdLive As String
        Dim cPcdTele2, cPcdTele1, cPcdMbTele As String
        Dim cPcdPost, cPcdJuso, cPcdOrgJuso As String
        Dim cPcdWrtDate, cPcdWrtTime As String
        ' Starts at 0 so that the display test for PsnSangHaLbl always compares a defined value.
        Dim lPcdSangcha As Long = 0
        Dim cPcdEdDate As String = ""
        Dim nPcdSss1, nPcdSss2, nPcdSss3, nPcdSss4, nPcdSss5 As Long
        Dim nPcdSss6, nPcdSss7, nPcdSss8, nPcdSss9, nPcdSss10 As Long
        Dim cPcdWife, cPcdWifeBirthSel, cPcdWifeBirth, cPcdMarryDate As String
        Dim cPcdStDate As String = ""
        Dim cPcdOutBigo As String = ""
        Dim cPcdInDate, cPcdUpDate As String
        Dim cPcdYcomp, cPcdYuniv, cPcdHakryuk, cPcdJungong, cPcdMyonho As String
        Dim nPcdSel1, nPcdSel2, nPcdSel3 As Long
        Dim cTele1, cTele2, cPost, cOrgJuso As String
        Dim cPcdOrgSangha As String = ""
        Dim cPcdOrgTele1 As String = ""
        Dim cPcdOrgTele2 As String = ""
        Dim cPcdOrgPost As String = ""
        Dim cPcdOrgOrgJuso As String = ""
        Dim cPcdOrgMbTele As String = ""
        Dim cPcdOrgEmail As String = ""
        ' The loop replaces these start values for each row it reads. The label code runs only
        ' after at least one row, so these defaults never reach the screen on their own.
        cPcdMbTele = ""
        cPcdBank = ""
        cPcdBankNo = ""
        cPcdBankPsn = ""
        cPcdBuseo = ""
        cPcdJickcheck = ""
        nPcdSss4 = 0
        lRecCnt = 0

        ' Each column is named explicitly so the GetOrdinal lookups below can find it by name. The
        ' filter uses the named parameter @PcdNo, so the value of GcPsnCodeNos is passed as data
        ' and not spliced into the SQL text.
        GAdoCmd.CommandText = " Select  PcdKey, PcdNo,  " & _
                               "        PcdName, PcdHanja, PcdJumin,  " & _
                               "        PcdEmail, PcdBirthSel, PcdBirth,  " & _
                               "        PcdWife, PcdWifeBirthSel, PcdWifeBirth, PcdMarryDate,  " & _
                               "        PcdBuseo, PcdJickcheck, PcdPost, PcdJuso, PcdOrgJuso,  " & _
                               "        PcdTele1, PcdTele2, PcdMbTele,  " & _
                               "        PcdYcomp, PcdHakryuk, PcdJungong, PcdMyonho,  " & _
                               "        PcdBlood, PcdLive, PcdFamily,  " & _
                               "        PcdCarNumber, PcdSangcha, PcdBank, PcdBankNo, PcdBankPsn,  " & _
                               "        PcdSel1, PcdSel2, PcdSel3,  " & _
                               "        PcdGrubKey, PcdBuru1Key, PcdBuru2Key, PcdBuru3Key,  " & _
                               "        PcdStDate, PcdEdDate, PcdOutBigo, PcdInDate, PcdUpDate,  " & _
                               "        PcdBigo1, PcdBigo2, PcdWrtDate, PcdWrtTime,  " & _
                               "        PcdSss1, PcdSss2, PcdSss3, PcdSss4, PcdSss5,  " & _
                               "        PcdSss6, PcdSss7, PcdSss8, PcdSss9, PcdSss10  " & _
                               "from    PsnCode  " & _
                               "Where   PcdNo=@PcdNo "
        ' GAdoCmd is shared, so parameters left from an earlier query would still be attached.
        ' Clearing first leaves @PcdNo as the only parameter for this command text.
        GAdoCmd.Parameters.Clear()
        ' AddWithValue takes the parameter's type from the runtime type of GcPsnCodeNos.
        GAdoCmd.Parameters.AddWithValue("@PcdNo", GcPsnCodeNos)
        ' The reader stays open until oRd.Close after the loop, and GAdoCmd should not be reused
        ' before then.
        oRd = GAdoCmd.ExecuteReader()
        ' Counts the rows read. The label code at the end runs only when this is at least 1.
        lRecCnt = 0
        ' If several rows share the same PcdNo, each later row overwrites the locals, so the
        ' labels show the last row read. If no row matches, the body never runs and lRecCnt stays
        ' 0.
        Do While oRd.Read
            lRecCnt = lRecCnt + 1
            ' The ordinal is looked up by name for each row, so the column order in the SELECT can
            ' change without breaking these reads. A name missing from the SELECT makes GetOrdinal
            ' throw.
            iFldNo = oRd.GetOrdinal("PcdKey")
            ' IsDBNull returns a Boolean whose ToString is "False" when the column holds a value,
            ' so this test means "not null". The same guard is applied to every column below, with
            ' null mapped to 0 for numbers and "" for text.
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                ' CDec accepts whatever numeric type the provider returns for key columns and
                ' stores it as Decimal. Integer-valued columns such as PcdFamily, PcdSel1 to
                ' PcdSel3 and PcdSss1 to PcdSss10 go through CLng instead.
                nPcdKey = CDec(oRd.GetValue(iFldNo))
            Else
                nPcdKey = 0
            End If

            iFldNo = oRd.GetOrdinal("PcdNo")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                nPcdNo = CDec(oRd.GetValue(iFldNo))
            Else
                nPcdNo = 0
            End If

            iFldNo = oRd.GetOrdinal("PcdName")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                ' Trim strips leading and trailing spaces, so a padded stored value such as "ABC
                ' " is shown as "ABC". Every GetString read in this loop is trimmed the same way.
                cPcdName = Trim(oRd.GetString(iFldNo))
            Else
                cPcdName = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdHanja")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdHanja = Trim(oRd.GetString(iFldNo))
            Else
                cPcdHanja = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdJumin")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdJumin = Trim(oRd.GetString(iFldNo))
            Else
                cPcdJumin = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdEmail")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdEmail = Trim(oRd.GetString(iFldNo))
            Else
                cPcdEmail = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdBirthSel")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdBirthSel = Trim(oRd.GetString(iFldNo))
            Else
                cPcdBirthSel = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdBirth")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdBirth = Trim(oRd.GetString(iFldNo))
            Else
                cPcdBirth = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdWife")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdWife = Trim(oRd.GetString(iFldNo))
            Else
                cPcdWife = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdWifeBirthSel")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdWifeBirthSel = Trim(oRd.GetString(iFldNo))
            Else
                cPcdWifeBirthSel = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdWifeBirth")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdWifeBirth = Trim(oRd.GetString(iFldNo))
            Else
                cPcdWifeBirth = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdMarryDate")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdMarryDate = Trim(oRd.GetString(iFldNo))
            Else
                cPcdMarryDate = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdBuseo")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdBuseo = Trim(oRd.GetString(iFldNo))
            Else
                cPcdBuseo = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdJickcheck")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdJickcheck = Trim(oRd.GetString(iFldNo))
            Else
                cPcdJickcheck = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdPost")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                ' PcdPost is read into cPost and not cPcdPost. Likewise PcdOrgJuso goes into
                ' cOrgJuso and the two phone columns into cTele1 and cTele2; the label code reads
                ' these short-named variables.
                cPost = Trim(oRd.GetString(iFldNo))
            Else
                cPost = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdJuso")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdJuso = Trim(oRd.GetString(iFldNo))
            Else
                cPcdJuso = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdOrgJuso")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cOrgJuso = Trim(oRd.GetString(iFldNo))
            Else
                cOrgJuso = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdTele1")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                ' The value read here is the one PsnTel1Lbl shows, and PcdTele2 below feeds
                ' PsnTel2Lbl.
                cTele1 = Trim(oRd.GetString(iFldNo))
            Else
                cTele1 = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdTele2")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cTele2 = Trim(oRd.GetString(iFldNo))
            Else
                cTele2 = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdMbTele")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdMbTele = Trim(oRd.GetString(iFldNo))
            Else
                cPcdMbTele = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdYcomp")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdYcomp = Trim(oRd.GetString(iFldNo))
            Else
                cPcdYcomp = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdHakryuk")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdHakryuk = Trim(oRd.GetString(iFldNo))
            Else
                cPcdHakryuk = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdJungong")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdJungong = Trim(oRd.GetString(iFldNo))
            Else
                cPcdJungong = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdMyonho")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdMyonho = Trim(oRd.GetString(iFldNo))
            Else
                cPcdMyonho = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdBlood")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdBlood = Trim(oRd.GetString(iFldNo))
            Else
                cPcdBlood = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdLive")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdLive = Trim(oRd.GetString(iFldNo))
            Else
                cPcdLive = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdFamily")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                ' CLng rounds a fractional value to the nearest integer, with halves going to the
                ' even neighbour. For example, 2.5 becomes 2 and 3.5 becomes 4.
                lPcdFamily = CLng(oRd.GetValue(iFldNo))
            Else
                lPcdFamily = 0
            End If

            iFldNo = oRd.GetOrdinal("PcdCarNumber")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdCarNumber = Trim(oRd.GetString(iFldNo))
            Else
                cPcdCarNumber = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdSangcha")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                ' At display time only the value 1 is treated specially and gives PsnSangHaLbl its
                ' fixed text. Any other value, including 0 from a null, leaves that label empty.
                lPcdSangcha = CLng(oRd.GetValue(iFldNo))
            Else
                lPcdSangcha = 0
            End If

            iFldNo = oRd.GetOrdinal("PcdBank")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdBank = Trim(oRd.GetString(iFldNo))
            Else
                cPcdBank = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdBankNo")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdBankNo = Trim(oRd.GetString(iFldNo))
            Else
                cPcdBankNo = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdBankPsn")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdBankPsn = Trim(oRd.GetString(iFldNo))
            Else
                cPcdBankPsn = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdSel1")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                ' The three PcdSel values are read in the same way as the other integer columns,
                ' with null becoming 0.
                nPcdSel1 = CLng(oRd.GetValue(iFldNo))
            Else
                nPcdSel1 = 0
            End If

            iFldNo = oRd.GetOrdinal("PcdSel2")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                nPcdSel2 = CLng(oRd.GetValue(iFldNo))
            Else
                nPcdSel2 = 0
            End If

            iFldNo = oRd.GetOrdinal("PcdSel3")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                nPcdSel3 = CLng(oRd.GetValue(iFldNo))
            Else
                nPcdSel3 = 0
            End If

            iFldNo = oRd.GetOrdinal("PcdGrubKey")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                ' The group and Buru keys become 0 when null, so a key of 0 cannot be told apart
                ' from a missing one.
                nPcdGrubKey = CDec(oRd.GetValue(iFldNo))
            Else
                nPcdGrubKey = 0
            End If

            iFldNo = oRd.GetOrdinal("PcdBuru1Key")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                nPcdBuru1Key = CDec(oRd.GetValue(iFldNo))
            Else
                nPcdBuru1Key = 0
            End If

            iFldNo = oRd.GetOrdinal("PcdBuru2Key")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                nPcdBuru2Key = CDec(oRd.GetValue(iFldNo))
            Else
                nPcdBuru2Key = 0
            End If

            iFldNo = oRd.GetOrdinal("PcdBuru3Key")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                nPcdBuru3Key = CDec(oRd.GetValue(iFldNo))
            Else
                nPcdBuru3Key = 0
            End If

            iFldNo = oRd.GetOrdinal("PcdStDate")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                ' Date columns are read as plain strings and kept as stored after trimming; no
                ' date parsing happens here.
                cPcdStDate = Trim(oRd.GetString(iFldNo))
            Else
                cPcdStDate = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdEdDate")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdEdDate = Trim(oRd.GetString(iFldNo))
            Else
                cPcdEdDate = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdOutBigo")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdOutBigo = Trim(oRd.GetString(iFldNo))
            Else
                cPcdOutBigo = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdInDate")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdInDate = Trim(oRd.GetString(iFldNo))
            Else
                cPcdInDate = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdUpDate")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdUpDate = Trim(oRd.GetString(iFldNo))
            Else
                cPcdUpDate = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdBigo1")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdBigo1 = Trim(oRd.GetString(iFldNo))
            Else
                cPcdBigo1 = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdBigo2")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdBigo2 = Trim(oRd.GetString(iFldNo))
            Else
                cPcdBigo2 = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdWrtDate")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdWrtDate = Trim(oRd.GetString(iFldNo))
            Else
                cPcdWrtDate = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdWrtTime")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                cPcdWrtTime = Trim(oRd.GetString(iFldNo))
            Else
                cPcdWrtTime = ""
            End If

            iFldNo = oRd.GetOrdinal("PcdSss1")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                nPcdSss1 = CLng(oRd.GetValue(iFldNo))
            Else
                nPcdSss1 = 0
            End If

            iFldNo = oRd.GetOrdinal("PcdSss2")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                nPcdSss2 = CLng(oRd.GetValue(iFldNo))
            Else
                nPcdSss2 = 0
            End If

            iFldNo = oRd.GetOrdinal("PcdSss3")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                nPcdSss3 = CLng(oRd.GetValue(iFldNo))
            Else
                nPcdSss3 = 0
            End If

            iFldNo = oRd.GetOrdinal("PcdSss4")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                ' Of the ten Sss columns, this is the one the label code looks at. A value of 1
                ' gives PsnSeltLbl its fixed text, and any other value, or null, leaves that label
                ' empty.
                nPcdSss4 = CLng(oRd.GetValue(iFldNo))
            Else
                nPcdSss4 = 0
            End If

            iFldNo = oRd.GetOrdinal("PcdSss5")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                nPcdSss5 = CLng(oRd.GetValue(iFldNo))
            Else
                nPcdSss5 = 0
            End If

            iFldNo = oRd.GetOrdinal("PcdSss6")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                nPcdSss6 = CLng(oRd.GetValue(iFldNo))
            Else
                nPcdSss6 = 0
            End If

            iFldNo = oRd.GetOrdinal("PcdSss7")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                nPcdSss7 = CLng(oRd.GetValue(iFldNo))
            Else
                nPcdSss7 = 0
            End If

            iFldNo = oRd.GetOrdinal("PcdSss8")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                nPcdSss8 = CLng(oRd.GetValue(iFldNo))
            Else
                nPcdSss8 = 0
            End If

            iFldNo = oRd.GetOrdinal("PcdSss9")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                nPcdSss9 = CLng(oRd.GetValue(iFldNo))
            Else
                nPcdSss9 = 0
            End If

            iFldNo = oRd.GetOrdinal("PcdSss10")
            If oRd.IsDBNull(iFldNo).ToString = "False" Then
                nPcdSss10 = CLng(oRd.GetValue(iFldNo))
            Else
                nPcdSss10 = 0
            End If

        Loop
        ' Closed right after the loop so that GAdoCmd can run another query.
        oRd.Close()
        ' Cleared again so @PcdNo does not carry over to the next command text set on GAdoCmd.
        GAdoCmd.Parameters.Clear()

        ' Labels are updated only when a row was found; otherwise they keep their current text.
        If lRecCnt >= 1 Then
            ' The Decimal is converted to the label text implicitly, so 1023 shows as "1023". A
            ' value that carries stored decimal places, such as 1023.00, would show them.
            PsnNoLbl.Text = nPcdNo
            '퇴사   
            PsnSeltLbl.Text = IIf(nPcdSss4 = 1, "퇴사", "")
            '--------------------------------------------------------------------------------------------------------------------
            PsnNameLbl.Text = cPcdName
            ' Puts a hyphen after the sixth character, so "1234561234567" becomes
            ' "123456-1234567". Mid returns only the characters that exist, so a short value such
            ' as "12345" gives "12345-". IIf evaluates both branches, which is harmless here
            ' because Mid on "" returns "".
            PsnJuminLbl.Text = IIf(cPcdJumin <> "", _
                                     Mid(cPcdJumin, 1, 6) & "-" & Mid(cPcdJumin, 7, 7), "")

            PsnEmailLbl.Text = cPcdEmail
            ' Treats the first eight characters as year, month and day, then appends PcdBirthSel,
            ' so "19800105" with "A" becomes "1980.01.05 A". An empty PcdBirth gives an empty
            ' label, even when PcdBirthSel has a value.
            PsnBirthLbl.Text = IIf(cPcdBirth <> "", _
                                   Mid(cPcdBirth, 1, 4) & "." & Mid(cPcdBirth, 5, 2) & "." & Mid(cPcdBirth, 7, 2) & " " & cPcdBirthSel, "")
            ' PsnBuseoLbl and PsnJickLbl show the trimmed text as stored, with no formatting.
            PsnBuseoLbl.Text = cPcdBuseo
            PsnJickLbl.Text = cPcdJickcheck
            ' The car number is shown exactly as read, and is empty when the column was null.
            PsnCarNoLbl.Text = cPcdCarNumber
            '상차자동 
            PsnSangHaLbl.Text = IIf(lPcdSangcha = 1, "자동", "")
            '---------------------------------------------------------------------------------------------------------
            PsnAddrLbl.Text = cPcdJuso
            ' The phone labels come from cTele1 and cTele2, filled from PcdTele1 and PcdTele2 in
            ' the loop. The cPcdTele variables are never assigned.
            PsnTel1Lbl.Text = cTele1
            PsnTel2Lbl.Text = cTele2
            ' The mobile number has no hyphen formatting, unlike the PcdJumin value above.
            PsnMbTelLbl.Text = cPcdMbTele
            ' Bank name, account number and holder are shown as stored after trimming, with no
            ' masking.
            PsnBankLbl.Text = cPcdBank
            PsnBankNoLbl.Text = cPcdBankNo
            PsnBankPsnLbl.Text = cPcdBankPsn
        End If
    End Sub

    ''' <summary>
    ''' Resets the flag that Load set to 1. It runs whether the form is closed by ChtExitCmd or by
    ''' any other close path.
    ''' </summary>
    Private Sub PsnCodeFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        GiRunPsnCode = 0
    End Sub
End Class
