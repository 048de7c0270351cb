' Looks up one goods record by the number held in GcGdsCodeNos and shows its details as labels on
' a form. On load, the form sets the shared flag GiRunGdsCode to 1 and calls ftDisplayGdsCode.
' That method runs a single parameterized query on the shared command GAdoCmd, joining GdsCode to
' TrsCode and GdsAbcd. It copies every returned column into a local variable, using 0 or "" when
' the column is null, and then formats a subset of those values into labels. Closing the form sets
' GiRunGdsCode back to 0. GcGdsCodeNos and GAdoCmd must be ready before the form loads, because
' nothing here assigns them.
Imports System.Data.SqlServerCe

''' <summary>
''' The form keeps no fields of its own; the state it reads or writes (GcGdsCodeNos, GAdoCmd,
''' GiRunGdsCode) lives outside the class, and the labels are filled once per load with no later
''' refresh.
''' </summary>
Public Class GdsCodeFrm

    ''' <summary>
    ''' Runs once when the form is first shown, so the labels reflect the record as it stood at that
    ''' moment; reopening the form is the only way to reread it.
    ''' </summary>
    Private Sub GdsCodeFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        GtMouseWait(0)
        ' The flag is raised before the query runs, so it is already 1 while the labels are being
        ' filled, and it stays 1 until the Closed handler lowers it.
        GiRunGdsCode = 1

        ftDisplayGdsCode()

    End Sub

    ''' <summary>
    ''' Fires however the form is closed, through the exit button or otherwise, so GiRunGdsCode goes
    ''' back to 0 on every close path and not only after the button is pressed.
    ''' </summary>
    Private Sub GdsCodeFrm_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        '폼전역변수할당: IF문_작업단계,작업Count  = 0 
        GiRunGdsCode = 0

    End Sub

    ''' <summary>
    ''' Close triggers the Closed event, which is where the flag is reset, so this handler needs no
    ''' cleanup of its own.
    ''' </summary>
    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click

        '버튼작업: 폼로드(종료)       
        Close()

    End Sub

    Private Sub GdsSeekCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GdsSeekCmd.Click

    End Sub

    Private Sub GdsIlboCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GdsIlboCmd.Click

    End Sub

    Private Sub GdsMimcCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GdsMimcCmd.Click

    End Sub

    ''' <summary>
    ''' Fetches the goods row whose GcdNo equals GcGdsCodeNos, reads each selected column into a
    ''' typed local with a null default, and then, only if at least one row came back, writes
    ''' formatted values into the labels. Many of the values read are not shown; they are loaded
    ''' with the same null handling as the displayed ones.
    ''' </summary>
    Private Sub ftDisplayGdsCode()
        ' All values are locals, so nothing read here outlives the call; RowCounts is a Long
        ' counter used only to decide whether the labels are filled.
        Dim DbGdsCodeRec As SqlCeDataReader,RowCounts As Long
        Dim GcdBoxBarcode As String,GcdMboxBarcode As String,GcdBboxBarcode As String
        Dim DegreeVal As String,TmpSt1 As String
        Dim GcdKey As Decimal,GcdNo As Decimal,GcdName As String,GcdKyg As String,GcdDanwi As String,GcdJung As Decimal,GcdLabel As String
        Dim GcdBarcode As String,GcdCompNo As String,GcdPBoxNo As String,GcdPBoxSel As Long,GcdMeip As Decimal,GcdDanga As Decimal
        Dim GcdBoxSu As Decimal,GcdMboxSu As Decimal,GcdBboxSu As Decimal
        Dim GcdMeip2 As Decimal,GcdDanga2 As Decimal,GcdMeip3 As Decimal,GcdDanga3 As Decimal
        Dim GcdBoxDanga As Decimal,GcdMboxDanga As Decimal,GcdBboxDanga As Decimal
        Dim GcdTax As Integer,GcdZtax As Integer,GcdYsIrt As Decimal,GcdMech As Decimal,GcdMech2 As Decimal,GcdMech3 As Decimal
        Dim GcdBoxMech As Decimal,GcdMboxMech As Decimal,GcdBboxMech As Decimal
        Dim GcdSpMech As Decimal,GcdSpMech2 As Decimal,GcdSpMech3 As Decimal,GcdSome As Decimal,GcdSome2 As Decimal
        Dim GcdSel1 As Long,GcdSel2 As Long,GcdSel3 As Long
        Dim GcdPSel1 As Long,GcdPSel2 As Long,GcdPSel3 As Long,GcdPSel4 As Long,GcdMulryu As Long
        Dim GcdAvJego As Decimal,GcdAvBank As Decimal,GcdAvMejang As Decimal
        Dim GcdMeipKey As Decimal,GcdJejoKey As Decimal,GcdBmn1Key As Decimal,GcdBmn2Key As Decimal,GcdBmn3Key As Decimal
        Dim GcdLocateKey As Decimal,GcdManageKey As Decimal,GcdBankKey As Decimal
        Dim GcdStDate As String,GcdEdDate As String,GcdInDate As String,GcdUpDate As String,GcdBigo1 As String
        Dim GcdFirstIN As String,GcdFirstOUT As String,GcdLastIN As String,GcdLastOUT As String
        Dim GcdLastMiChg As String,GcdLastMcChg As String,GcdBigo2 As String,GcdWrtDate As String,GcdWrtTime As String
        Dim GcdSss1 As Long,GcdSss2 As Long,GcdSss3 As Long,GcdSss4 As Long,GcdSss5 As Long
        Dim GcdSss6 As Long,GcdSss7 As Long,GcdSss8 As Long,GcdSss9 As Long,GcdSss10 As Long

        Dim TcdKey As Decimal,TcdNo As Long,TcdIO As Integer,TcdName As String

        ' One ordinal variable is reused for every column; each block sets it by name just before
        ' using it, so the blocks can be reordered without affecting each other.
        Dim index As Integer

        '지정상품코드에해당하는내역을찾아서변수및화면에표시하기
        GAdoCmd.CommandText = " Select  GcdKey, GcdNo,          GcdName, GcdKyg, GcdDanwi, GcdJung, GcdLabel,          GcdBarcode, GcdBoxBarcode, GcdMboxBarcode, GcdBboxBarcode,          GcdBoxSu, GcdMboxSu, GcdBboxSu,          GcdCompNo, GcdPBoxNo, GcdPBoxSel,          GcdMeip, GcdDanga, GcdMeip2,          GcdDanga2, GcdMeip3, GcdDanga3,          GcdBoxDanga, GcdMboxDanga, GcdBboxDanga,          GcdTax, GcdZtax, GcdYsIrt,          GcdMech, GcdMech2, GcdMech3,          GcdBoxMech, GcdMboxMech, GcdBboxMech,          GcdSpMech, GcdSpMech2, GcdSpMech3, GcdSome, GcdSome2,          GcdSel1, GcdSel2, GcdSel3, GcdPSel1,          GcdPSel2, GcdPSel3, GcdPSel4,          GcdMulryu, GcdAvJego, GcdAvBank, GcdAvMejang,          GcdMeipKey, GcdJejoKey, GcdBmn1Key, GcdBmn2Key, GcdBmn3Key,          GcdLocateKey, GcdManageKey, GcdBankKey,          GcdStDate, GcdEdDate, GcdInDate, GcdUpDate, GcdBigo1,          GcdFirstIN, GcdFirstOUT, GcdLastIN, GcdLastOUT,          GcdLastMiChg, GcdLastMcChg,          GcdBigo2, GcdWrtDate, GcdWrtTime,          GcdSss1, GcdSss2, GcdSss3, GcdSss4, GcdSss5,          GcdSss6, GcdSss7, GcdSss8, GcdSss9, GcdSss10,          TcdKey, TcdNo, TcdIO, TcdName, GabDegree  from    (GdsCode Left Outer Join TrsCode On GcdMeipKey=TcdKey) Left Outer Join GdsAbcd On GcdKey=GabKey  Where   GcdNo=@GcdNo "
        ' GAdoCmd is shared, so parameters left by an earlier command are removed before @GcdNo is
        ' added; otherwise the statement would carry extra parameters.
        GAdoCmd.Parameters.Clear()
        ' The number is passed as a parameter rather than spliced into the SQL text, so its value
        ' never alters the statement; its type is whatever type GcGdsCodeNos holds.
        GAdoCmd.Parameters.Add(New SqlCeParameter("@GcdNo", GcGdsCodeNos))
        DbGdsCodeRec=GAdoCmd.ExecuteReader()

        ' Reset before the loop so the count reflects only this query's rows.
        RowCounts=0
        ' Every pass overwrites every variable, so if the joins yield more than one row (for
        ' example, several GdsAbcd rows for the same GcdKey), the values from the last row read
        ' are the ones displayed. With zero rows the loop body never runs and the labels below are
        ' left unchanged.
        While DbGdsCodeRec.Read()
            RowCounts = RowCounts+1

            ' Null check pattern used by every block: IsDBNull returns a Boolean, and its ToString
            ' is "True" or "False", so a match with "False" means the column holds a value.
            ' GetValue returns an Object, which is converted to the variable's declared type
            ' (Decimal here) on assignment; a null column gives 0 instead.
            index = DbGdsCodeRec.GetOrdinal("GcdKey")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdKey = DbGdsCodeRec.GetValue(index)
            Else
                GcdKey = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdNo")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdNo = DbGdsCodeRec.GetValue(index)
            Else
                GcdNo = 0
            End If

            ' Text columns are read with GetString and passed through Trim, so padded text such as
            ' "ABC  " is stored as "ABC"; a null column becomes the empty string rather than
            ' Nothing, so later string joins never see Nothing.
            index = DbGdsCodeRec.GetOrdinal("GcdName")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdName = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdName = ""
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdKyg")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdKyg = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdKyg = ""
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdDanwi")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdDanwi = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdDanwi = ""
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdJung")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdJung = DbGdsCodeRec.GetValue(index)
            Else
                GcdJung = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdLabel")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdLabel = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdLabel = ""
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdBarcode")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdBarcode = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdBarcode = ""
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdBoxBarcode")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdBoxBarcode = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdBoxBarcode = ""
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdMboxBarcode")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdMboxBarcode = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdMboxBarcode = ""
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdBboxBarcode")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdBboxBarcode = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdBboxBarcode = ""
            End If

            ' The three pack quantities are read as Decimal; a null quantity becomes 0, and that 0
            ' is what the quantity labels later format and show.
            index = DbGdsCodeRec.GetOrdinal("GcdBoxSu")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdBoxSu = DbGdsCodeRec.GetValue(index)
            Else
                GcdBoxSu = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdMboxSu")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdMboxSu = DbGdsCodeRec.GetValue(index)
            Else
                GcdMboxSu = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdBboxSu")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdBboxSu = DbGdsCodeRec.GetValue(index)
            Else
                GcdBboxSu = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdCompNo")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdCompNo = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdCompNo = ""
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdPBoxNo")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdPBoxNo = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdPBoxNo = ""
            End If

            ' GcdPBoxSel is declared Long, so the Object from GetValue is converted to Long here,
            ' unlike the Decimal price fields around it.
            index = DbGdsCodeRec.GetOrdinal("GcdPBoxSel")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdPBoxSel = DbGdsCodeRec.GetValue(index)
            Else
                GcdPBoxSel = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdMeip")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdMeip = DbGdsCodeRec.GetValue(index)
            Else
                GcdMeip = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdDanga")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdDanga = DbGdsCodeRec.GetValue(index)
            Else
                GcdDanga = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdMeip2")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdMeip2 = DbGdsCodeRec.GetValue(index)
            Else
                GcdMeip2 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdDanga2")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdDanga2 = DbGdsCodeRec.GetValue(index)
            Else
                GcdDanga2 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdMeip3")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdMeip3 = DbGdsCodeRec.GetValue(index)
            Else
                GcdMeip3 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdDanga3")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdDanga3 = DbGdsCodeRec.GetValue(index)
            Else
                GcdDanga3 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdBoxDanga")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdBoxDanga = DbGdsCodeRec.GetValue(index)
            Else
                GcdBoxDanga = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdMboxDanga")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdMboxDanga = DbGdsCodeRec.GetValue(index)
            Else
                GcdMboxDanga = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdBboxDanga")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdBboxDanga = DbGdsCodeRec.GetValue(index)
            Else
                GcdBboxDanga = 0
            End If

            ' GcdTax and GcdZtax are Integers that decide the tax label text. A null GcdTax
            ' becomes 0, which the display step treats as the first (과세) case.
            index = DbGdsCodeRec.GetOrdinal("GcdTax")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdTax = DbGdsCodeRec.GetValue(index)
            Else
                GcdTax = 0
            End If

            ' A null GcdZtax also becomes 0; combined with a nonzero GcdTax, that selects the 면세
            ' text below.
            index = DbGdsCodeRec.GetOrdinal("GcdZtax")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdZtax = DbGdsCodeRec.GetValue(index)
            Else
                GcdZtax = 0
            End If

            ' GcdYsIrt is read as Decimal and later shown through the same ".00"-stripping format
            ' as the quantities and purchase prices.
            index = DbGdsCodeRec.GetOrdinal("GcdYsIrt")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdYsIrt = DbGdsCodeRec.GetValue(index)
            Else
                GcdYsIrt = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdMech")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdMech = DbGdsCodeRec.GetValue(index)
            Else
                GcdMech = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdMech2")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdMech2 = DbGdsCodeRec.GetValue(index)
            Else
                GcdMech2 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdMech3")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdMech3 = DbGdsCodeRec.GetValue(index)
            Else
                GcdMech3 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdBoxMech")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdBoxMech = DbGdsCodeRec.GetValue(index)
            Else
                GcdBoxMech = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdMboxMech")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdMboxMech = DbGdsCodeRec.GetValue(index)
            Else
                GcdMboxMech = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdBboxMech")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdBboxMech = DbGdsCodeRec.GetValue(index)
            Else
                GcdBboxMech = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdSpMech")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdSpMech = DbGdsCodeRec.GetValue(index)
            Else
                GcdSpMech = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdSpMech2")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdSpMech2 = DbGdsCodeRec.GetValue(index)
            Else
                GcdSpMech2 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdSpMech3")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdSpMech3 = DbGdsCodeRec.GetValue(index)
            Else
                GcdSpMech3 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdSome")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdSome = DbGdsCodeRec.GetValue(index)
            Else
                GcdSome = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdSome2")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdSome2 = DbGdsCodeRec.GetValue(index)
            Else
                GcdSome2 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdSel1")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdSel1 = DbGdsCodeRec.GetValue(index)
            Else
                GcdSel1 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdSel2")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdSel2 = DbGdsCodeRec.GetValue(index)
            Else
                GcdSel2 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdSel3")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdSel3 = DbGdsCodeRec.GetValue(index)
            Else
                GcdSel3 = 0
            End If

            ' GcdPSel1 is the only one of the four PSel values used for display: exactly 1 puts
            ' the 단종 mark on GdsSeltLbl, and any other value, including a null read as 0, leaves
            ' it blank.
            index = DbGdsCodeRec.GetOrdinal("GcdPSel1")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdPSel1 =   DbGdsCodeRec.GetValue(index)
            Else
                GcdPSel1 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdPSel2")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdPSel2 = DbGdsCodeRec.GetValue(index)
            Else
                GcdPSel2 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdPSel3")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdPSel3 = DbGdsCodeRec.GetValue(index)
            Else
                GcdPSel3 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdPSel4")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdPSel4 = DbGdsCodeRec.GetValue(index)
            Else
                GcdPSel4 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdMulryu")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdMulryu = DbGdsCodeRec.GetValue(index)
            Else
                GcdMulryu = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdAvJego")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdAvJego = DbGdsCodeRec.GetValue(index)
            Else
                GcdAvJego = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdAvBank")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdAvBank = DbGdsCodeRec.GetValue(index)
            Else
                GcdAvBank = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdAvMejang")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdAvMejang = DbGdsCodeRec.GetValue(index)
            Else
                GcdAvMejang = 0
            End If

            ' GcdMeipKey is also the join key to TrsCode; the label later shows TcdNo and TcdName
            ' from the joined row, not this key.
            index = DbGdsCodeRec.GetOrdinal("GcdMeipKey")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdMeipKey = DbGdsCodeRec.GetValue(index)
            Else
                GcdMeipKey = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdJejoKey")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdJejoKey = DbGdsCodeRec.GetValue(index)
            Else
                GcdJejoKey = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdBmn1Key")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdBmn1Key = DbGdsCodeRec.GetValue(index)
            Else
                GcdBmn1Key = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdBmn2Key")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdBmn2Key = DbGdsCodeRec.GetValue(index)
            Else
                GcdBmn2Key = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdBmn3Key")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdBmn3Key = DbGdsCodeRec.GetValue(index)
            Else
                GcdBmn3Key = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdLocateKey")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdLocateKey = DbGdsCodeRec.GetValue(index)
            Else
                GcdLocateKey = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdManageKey")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdManageKey = DbGdsCodeRec.GetValue(index)
            Else
                GcdManageKey = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdBankKey")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdBankKey = DbGdsCodeRec.GetValue(index)
            Else
                GcdBankKey = 0
            End If

            ' Date-like columns stay as trimmed strings and are never parsed here, so any stored
            ' format passes through unchanged, and a null becomes "".
            index = DbGdsCodeRec.GetOrdinal("GcdStDate")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdStDate = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdStDate  = ""
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdEdDate")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdEdDate = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdEdDate  = ""
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdInDate")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdInDate = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdInDate  = ""
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdUpDate")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdUpDate = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdUpDate  = ""
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdBigo1")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdBigo1 = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdBigo1  = ""
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdFirstIN")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdFirstIN = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdFirstIN  = ""
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdFirstOUT")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdFirstOUT = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdFirstOUT  = ""
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdLastIN")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdLastIN = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdLastIN  = ""
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdLastOUT")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdLastOUT = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdLastOUT  = ""
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdLastMiChg")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdLastMiChg = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdLastMiChg  = ""
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdLastMcChg")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdLastMcChg = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdLastMcChg  = ""
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdBigo2")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdBigo2 = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdBigo2  = ""
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdWrtDate")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdWrtDate = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdWrtDate  = ""
            End If

            ' GcdWrtTime is handled like the other text columns; it is read but not shown in any
            ' label.
            index = DbGdsCodeRec.GetOrdinal("GcdWrtTime")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdWrtTime = Trim(DbGdsCodeRec.GetString(index))
            Else
                GcdWrtTime = ""
            End If

            ' The ten Sss values are read as Long, with null becoming 0; none of them feed a
            ' label.
            index = DbGdsCodeRec.GetOrdinal("GcdSss1")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdSss1 = DbGdsCodeRec.GetValue(index)
            Else
                GcdSss1 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdSss2")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdSss2 = DbGdsCodeRec.GetValue(index)
            Else
                GcdSss2 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdSss3")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdSss3 = DbGdsCodeRec.GetValue(index)
            Else
                GcdSss3 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdSss4")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdSss4 = DbGdsCodeRec.GetValue(index)
            Else
                GcdSss4 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdSss5")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdSss5 = DbGdsCodeRec.GetValue(index)
            Else
                GcdSss5 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdSss6")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdSss6 = DbGdsCodeRec.GetValue(index)
            Else
                GcdSss6 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdSss7")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdSss7 = DbGdsCodeRec.GetValue(index)
            Else
                GcdSss7 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdSss8")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdSss8 = DbGdsCodeRec.GetValue(index)
            Else
                GcdSss8 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdSss9")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdSss9 = DbGdsCodeRec.GetValue(index)
            Else
                GcdSss9 = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("GcdSss10")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                GcdSss10 = DbGdsCodeRec.GetValue(index)
            Else
                GcdSss10 = 0
            End If

            ' These four columns come from the TrsCode side of the left join, so all of them are
            ' null whenever no TrsCode row matches GcdMeipKey. The defaults then give TcdNo 0 and
            ' TcdName "".
            index = DbGdsCodeRec.GetOrdinal("TcdKey")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                TcdKey = DbGdsCodeRec.GetValue(index)
            Else
                TcdKey = 0
            End If

            ' TcdNo is declared Long, and this value is what GdsMipNoLbl later displays after
            ' conversion to text.
            index = DbGdsCodeRec.GetOrdinal("TcdNo")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                TcdNo = DbGdsCodeRec.GetValue(index)
            Else
                TcdNo = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("TcdIO")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                TcdIO = DbGdsCodeRec.GetValue(index)
            Else
                TcdIO = 0
            End If

            index = DbGdsCodeRec.GetOrdinal("TcdName")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                TcdName = Trim(DbGdsCodeRec.GetString(index))
            Else
                TcdName  = ""
            End If

            ' GabDegree comes from the GdsAbcd join and is stored in DegreeVal rather than a Gcd
            ' variable; with no matching GdsAbcd row, it is "" and the degree label ends up blank.
            index = DbGdsCodeRec.GetOrdinal("GabDegree")
            If DbGdsCodeRec.IsDBNull(index).ToString() = "False" Then
                DegreeVal = Trim(DbGdsCodeRec.GetString(index))
            Else
                DegreeVal = ""
            End If
        End While
        ' The reader is closed before the shared command's parameters are cleared and before the
        ' command is used again elsewhere.
        DbGdsCodeRec.Close()
        ' The parameters are cleared again on the way out, so the next user of GAdoCmd does not
        ' inherit @GcdNo.
        GAdoCmd.Parameters.Clear()

        ' The labels are written only when at least one row was read; when the number matches
        ' nothing, the form shows whatever text the labels already held.
        If RowCounts >= 1 Then
            ' The goods number is first turned into text by GsNos10, and that text is then cut
            ' into three groups for display.
            TmpSt1 =GsNos10(GcdNo,0)
            ' Mid takes characters 1 to 3, 4 to 6 and 7 to 10. A 10-character text "1234567890"
            ' therefore shows as "123-456-7890". A shorter text yields empty or partial groups
            ' around the dashes, because Mid returns "" when the start position is past the end.
            GdsNoLbl.Text=Mid(TmpSt1,1,3) & "-" & Mid(TmpSt1,4,3) & "-" & Mid(TmpSt1,7,4)   '상품번호
            GdsDegreeLbl.Text=DegreeVal          'ABCD도
            ' IIf picks between two literal strings, so evaluating both branches has no side
            ' effect; only the exact value 1 gives 단종.
            GdsSeltLbl.Text=IIf(GcdPSel1=1,"단종","")
            GdsNameLbl.Text=GcdName          '상품명
            GdsKygLbl.Text=GcdKyg          '규격
            ' Blanked first, and then each branch of the If below assigns exactly one of three
            ' texts, so the label never keeps text left over from before.
            GdsTaxLbl.Text=""           '과세면세영세
            ' Decision order: GcdTax 0 gives 과세 regardless of GcdZtax. A nonzero GcdTax with
            ' GcdZtax 0 gives 면세, and both nonzero gives 영세. For example, GcdTax 1 with GcdZtax 0
            ' shows 면세.
            If GcdTax=0 Then         '과세면세영세:
                GdsTaxLbl.Text="과세"
            Else
                If GcdZtax      = 0 Then
                    GdsTaxLbl.Text="면세"
                Else
                    GdsTaxLbl.Text="영세"
                End If
            End If
            GdsDanwiLbl.Text=GcdDanwi          '단위
            ' Replace removes every ".00" in the text from GsCurToString122, so a whole amount
            ' such as "12.00" shows as "12", while "12.50" is left as it is.
            GdsBoxSuLbl.Text=Replace(GsCurToString122(GcdBoxSu,1),".00","")    '박스입수
            GdsBarcodeLbl.Text=GcdBarcode      '바코드
            GdsBoxBarcodeLbl.Text=GcdBoxBarcode   '박스바코드
            GdsYsIrtLbl.Text=Replace(GsCurToString122(GcdYsIrt,1),".00","")
            GdsMBoxBarcodeLbl.Text=GcdMboxBarcode   '중박스바코드
            GdsMBoxBoxSuLbl.Text=Replace(GsCurToString122(GcdMboxSu,1),".00","")   '중박스입수
            GdsBBoxBarcodeLbl.Text=GcdBboxBarcode   '대박스바코드
            GdsBBoxBoxSuLbl.Text=Replace(GsCurToString122(GcdBboxSu,1),".00","")   '대박스입수
            GdsMeip1Lbl.Text=Replace(GsCurToString122(GcdMeip,1),".00","")     '매입가
            GdsMeip2Lbl.Text=Replace(GsCurToString122(GcdMeip2,1),".00","")     '매입가
            GdsMeip3Lbl.Text=Replace(GsCurToString122(GcdMeip3,1),".00","")     '매입가
            GdsDanga1Lbl.Text=Replace(GsCurToString122(GcdDanga,1),".00","")    '단      가
            GdsDanga2Lbl.Text=Replace(GsCurToString122(GcdDanga2,1),".00","")    '단      가
            GdsDanga3Lbl.Text=Replace(GsCurToString122(GcdDanga3,1),".00","")    '단      가
            ' Amounts formatted with GsCurToString140 are shown as that function returns them,
            ' with no ".00" removal, unlike the fields formatted with GsCurToString122 above.
            GdsMech1Lbl.Text=GsCurToString140(GcdMech,1)     '판매가
            GdsMech2Lbl.Text=GsCurToString140(GcdMech2,1)     '판매가
            GdsMech3Lbl.Text=GsCurToString140(GcdMech3,1)     '판매가
            GdsSpMc1Lbl.Text=GsCurToString140(GcdSpMech,1)   '특판가
            GdsSpMc2Lbl.Text=GsCurToString140(GcdSpMech2,1)   '특판가
            GdsSpMc3Lbl.Text=GsCurToString140(GcdSpMech3,1)   '특판가
            GdsSome1Lbl.Text=GsCurToString140(GcdSome,1)     '소매가
            GdsSome2Lbl.Text=GsCurToString140(GcdSome2,1)     '소매가
            ' The two Bigo texts are joined with a single space, so when both are empty the label
            ' holds just " ".
            GdsBigoLbl.Text=GcdBigo1 & " " & GcdBigo2
            ' TcdNo is a Long assigned to Text and converted to its digit string, so a goods row
            ' with no matching TrsCode row shows "0" here and an empty name on the next line.
            GdsMipNoLbl.Text=TcdNo
            GdsMipNameLbl.Text=TcdName
        End If
    End Sub
End Class
