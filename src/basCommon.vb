Imports System.Data.SqlServerCe
Imports System.Data.SqlClient

''' <summary>
''' Each Public field of this module holds one value for the whole process, which any code in the
''' program can read or overwrite, and it keeps its last value until something assigns it again.
''' Most names carry a type prefix (Gi Integer, Gs String, Gc Decimal, Go Long, Gx Form), but the
''' declared type is what counts.
''' </summary>
Module basCommon

    ' db 전역변수.
    Public GiDBA_Selt As Integer
    ''' <summary>
    ''' These connection settings are plain values: nothing in this module reads them or applies
    ''' them to GAdoCon or SAdoCon.
    ''' </summary>
    Public PcDB_Server As String
    Public PcDB_Name As String
    Public PcDB_ID As String
    Public PcDB_Pass As String
    Public PcDB_Port As String

    Public GsDB_Server As String
    Public GsDB_Name As String
    Public GsDB_ID As String
    Public GsDB_Pass As String
    Public GsDB_Dir As String
    Public GsDB_Bigo As String
    Public GiDB_PdaNo As Integer


    ' PDA 기본전역변수
    Public GiYear As Integer
    Public GiMon As Integer
    Public GiDay As Integer

    ' LogIn 정보.
    Public GsLogID As String
    Public GsLogPass As String
    Public GiLogEnc As Integer
    Public GsUserID As String
    Public GoUserNo As Long
    Public GcUserKey As Decimal
    Public GsUserName As String
    ''' <summary>
    ''' Despite the Gs prefix, these three fields are Integers, so they hold numbers rather than
    ''' text.
    ''' </summary>
    Public GsUserTsView As Integer
    Public GsUserDanChg As Integer
    Public GsUserJumChg As Integer
    Public GsWelderixSpecialID As String
    Public GiMipIikView As Integer
    Public GiMchIikView As Integer


    Public GiFirstRun As Integer
    Public GiFirstOpen As Integer


    ' 회사 전역변수.
    Public GsComName As String
    ''' <summary>
    ''' GtDisplayComName reloads this group, together with GsComName above, from the ComCode table.
    ''' A field is set to an empty string when its column is null or when the table returns no row.
    ''' </summary>
    Public GsComPsn As String
    Public GsComSaupNo As String
    Public GsComUptae As String
    Public GsComJongmok As String
    Public GsComPost As String
    Public GsComAddr As String
    Public GsComTel As String
    Public GsComHp As String
    Public GsComFax As String
    Public GsComEmail As String
    Public GsComBank As String
    Public GsComBankNo As String
    Public GsComBankPsn As String
    Public GsComPrtName As String

    Public GiCdeFlg As Integer


    ' 품목 서치항목.
    Public GiGdsHelpTrs As Integer          ' 출입고, 입고, 출고 구분자.
    Public GcGdsHelpTrs As Decimal          ' 출입고, 입고, 출고 구분자.
    Public GsGdsHelpStr As String           ' 폼 호출시 초기화 문자열.
    Public GiGdsHelpFlg As Integer          ' 초기실행 코드 사용여부 0=사용안함, 1=사용.
    Public GcGdsHelpKey As Decimal          ' 초기실행 코드.
    Public GcGdsHelpNos As Decimal          ' 초기실행 코드중 첫번째값.
    Public GcGdsCodeNos As Decimal          ' 초기실행 코드중 첫번째 값보다 큰값.
    Public GiGdsHelpNo0 As Integer          ' 호출 버튼번호 0=폼종료, 1~ = 선택버튼 확인.
    Public GiGdsHelpNo1 As Integer          ' 호출 버튼번호 0=폼종료, 1~ = 선택버튼 확인.
    Public GiGdsHelpNo2 As Integer          ' 호출 버튼번호 0=폼종료, 1~ = 선택버튼 확인.
    Public GsGdsHelpString As String        ' 서치 선택후 선택된 문자열.
    Public GoGdsHelpRows As Long            ' 서치가능한 Rows수.
    Public GoGdsHelpSelRows As Long         ' 선택된 Row수.
    Public GiGdsHelpIsName As Integer
    Public GiGdsHelpSelIsName As Integer

    ' 직원 서치항목.
    Public GsPsnHelpStr As String           ' 폼 호출시 초기화 문자열.
    Public GiPsnHelpFlg As Integer          ' 초기실행 코드 사용여부 0=사용안함, 1=사용.
    Public GcPsnHelpKey As Decimal          ' 초기실행 코드.
    Public GcPsnHelpNos As Decimal          ' 초기실행 코드 ~이상.
    Public GcPsnCodeNos As Decimal          ' 초기실행 코드중 첫번째 값보다 큰값.
    Public GoPsnHelpRows As Long            ' 서치가능한 Rows수.
    Public GiPsnHelpIsName As Integer

    ' 거래처 서치항목.
    Public GiTrsHelpSel As Integer          ' 조회 종류1 0=전체, 1=거래처, 2=수금처,  3=지출처.
    Public GiTrsHelpPsn As Integer          ' 직원 조회제한 사용여부 0=미사용, 1=사용. 
    Public GcTrsHelpPsn As Decimal          ' 제한할 직원번호. 
    Public GsTrsHelpStr As String           ' 폼 호출시 초기화 문자열.
    Public GiTrsHelpFlg As Integer          ' 초기실행 코드 사용여부 0=사용안함, 1=사용.
    Public GcTrsHelpKey As Decimal          ' 초기실행 코드.
    Public GcTrsHelpNos As Decimal          ' 초기실행 코드중 첫번째값.
    Public GcTrsCodeNos As Decimal          ' 초기실행 코드중 첫번째 값보다 큰값.
    Public GoTrsHelpRows As Long            ' 서치가능한 Rows수.
    Public GiTrsHelpIsName As Integer

    ' 기타 서치항목.
    Public GiExtHelpSel As Integer          ' 거래처 종류. 1=수금처, 2=지출처.
    Public GsExtHelpStr As String           ' 폼 호출시 초기화 문자열.
    Public GiExtHelpFlg As Integer          ' 초기실행 코드 사용여부 0=사용안함, 1=사용.
    Public GcExtHelpKey As Decimal          ' 초기실행 코드.
    Public GcExtHelpNos As Decimal          ' 초기실행 코드중 첫번째값.
    Public GoExtHelpRows As Long            ' 서치가능한 Rows수.
    Public GiExtHelpIsName As Integer

    ' 품목검색 전역변수.
    Public GiGdsSeltFlg As Integer          ' 0=취소, 1=선택.
    ''' <summary>
    ''' The selected string packs several parts in the order its comment gives, so any code that
    ''' builds or splits it has to keep that order.
    ''' </summary>
    Public GsGdsSeltString As String        ' 선택문자열 품목명-바코드-BadNo-시리얼-분류번호-품목키.
    Public GiGdsSeltStNo0 As Integer
    Public GiGdsSeltStNo1 As Integer
    Public GiGdsSeltStNo2 As Integer
    Public GiGdsSeltEdNo0 As Integer
    Public GiGdsSeltEdNo1 As Integer
    Public GiGdsSeltEdNo2 As Integer
    Public GoGdsSeltMipNo As Long           ' 선택진행번호.
    Public GcGdsSeltMipKey As Decimal       ' 선택 미입출고번호.
    Public GiGdsSeltMipNot As Integer       ' 미입고출고 데이터 포함여부(0=포함안됨,1=포함).
    Public GsGdsSeltSeek As String          ' 선택내용.
    Public GsGdsSeltGdsName As String       ' 선택품목명.
    Public GsGdsSeltGdsKyg As String        ' 선택 분류번호.
    Public GsGdsSeltGdsBar As String
    Public GiGdsSeltUsage As Integer        ' 0=폼종료, 1=주메뉴, 2= 입출고화면.

    ' 직원검색.
    Public GiPsnSeltFlg As Integer          ' 0=취소, 1=선택.
    Public GsPsnSeltString As String
    Public GoPsnSeltStNo As Long
    Public GoPsnSeltEdNo As Long
    Public GsPsnSeltSeek As String
    Public GsPsnSeltPsnName As String

    ' 거래처검색.
    Public GiTrsSeltFlg As Integer          ' 0=취소키, 1=선택키.
    Public GsTrsSeltString As String
    Public GoTrsSeltStNo As Long
    Public GoTrsSeltEdNo As Long
    Public GoTrsSeltPsnNo As Long
    Public GcTrsSeltPsnKey As Decimal
    Public GiTrsSeltPsnNot As Integer
    Public GsTrsSeltSeek As String
    Public GsTrsSeltTrsName As String
    Public GiTrsSeltIO As Integer           ' 직원의 출입고일경우(1=입고, 2=출고, 3=출입고), 수금처탐색=4,  지출처탐색=5.

    ' 전표번호.
    Public GoMipChitChtNo As Long
    Public GsMipChitDate As String
    Public GoMchChitChtNo As Long
    Public GsMchChitDate As String
    Public GoCarChitChtNo As Long
    Public GsCarChitDate As String

    Public GiExtChitIO As Integer
    Public GoExtChitChtNo As Long
    Public GsExtChitDate As String

    ' 일보 전역변수.
    Public GoMipIlboNos As Long
    Public GsMipIlboStDate As String
    Public GsMipIlboEdDate As String
    Public GoMchIlboNos As Long
    Public GsMchIlboStDate As String
    Public GsMchIlboEdDate As String

    ' 월계 전역변수.
    Public GoMipWnjgNos As Long
    Public GsMipWnjgStDate As String
    Public GsMipWnjgEdDate As String
    Public GoMchWnjgNos As Long
    Public GsMchWnjgStDate As String
    Public GsMchWnjgEdDate As String

    ' 맞추기 전역변수.
    Public GcGdsDjgoNos As Decimal
    Public GsGdsDjgoStDate As String
    Public GsGdsDjgoEdDate As String
    Public GcCarDjgoNos As Decimal
    Public GoCarDjgoNos As Long
    Public GsCarDjgoStDate As String
    Public GsCarDjgoEdDate As String
    Public GcBnkDjgoNos As Decimal
    Public GoBnkDjgoNos As Long
    Public GsBnkDjgoStDate As String
    Public GsBnkDjgoEdDate As String

    Public GiExtDjgoNos As Integer
    Public GcExtDjgoNos As Decimal
    Public GsExtDjgoStDate As String
    Public GsExtDjgoEdDate As String

    ' 프린터 전역변수.
    Public GsPrnConfigForm As String
    Public GiPrnConfigFlg As Integer
    Public GsPrnConfigTitle0 As String      ' 거래명세서양식.
    Public GsPrnConfigTitle1 As String      ' 영수증양식.
    Public GsPrnConfigTitle2 As String      ' 입출고거래명세서양식.
    Public GsPrnConfigTitle3 As String
    Public GsPrnConfigTitle4 As String
    Public GsPrnConfigTitle5 As String
    Public GsPrnConfigOpt10 As String       ' 거래명세서버전.
    Public GsPrnConfigOpt11 As String       ' 영수증버전.
    Public GsPrnConfigOpt12 As String       ' 입출고거래명세서버전.
    Public GsPrnConfigOpt20 As String
    Public GsPrnConfigOpt21 As String
    Public GsPrnConfigOpt22 As String
    Public GsPrnConfigOpt30 As String
    Public GsPrnConfigOpt31 As String
    Public GsPrnConfigOpt32 As String
    Public GiPrnConfigTitle As Integer      ' 상단표시 사용여부 0=미사용, 1=사용.
    Public GiPrnConfigAll As Integer        ' 전체출력 사용여부 0=미사용, 1=사용.
    Public GsPrnConfigStNo As String
    Public GsPrnConfigEdNo As String
    Public GiPrnConfigOpt1 As Integer
    Public GiPrnConfigOpt2 As Integer
    Public GiPrnConfigOpt3 As Integer
    Public GiPrnConfig2Flg As String        ' 전체출력 선택여부 0=취소 1=선택완료.

    ' 키보드 전역변수.
    Public GiKeyBoardFlg As Integer
    Public GsKeyBoardStr As String
    Public GsKeyString As String            ' 키보드 입력키 (조합전).

    ' 계산기 전역변수.
    Public GiCalculateFlg As Integer
    Public GsCalculateStr As String
    Public GcCalculateVal As Decimal

    ' 서브폼 실행가능변수 선언.
    Public GiRunGdsHelp As Integer
    Public GiRunGdsHelpSel As Integer
    Public GiRunPsnHelp As Integer
    Public GiRunTrsHelp As Integer
    Public GiRunExtHelp As Integer
    Public GiRunGdsSelt As Integer
    Public GiRunPsnSelt As Integer
    Public GiRunTrsSelt As Integer
    Public GiRunPrnConfig As Integer        ' 프린트설정.
    Public GiRunPrnConfig2 As Integer
    Public GiRunKeyBoard As Integer
    Public GiRunCalculate As Integer
    Public GiRunMchChitPrice As Integer
    Public GiRunGdsCode As Integer
    ''' <summary>
    ''' Each Form reference starts as Nothing and stays so until something assigns it, so any use of
    ''' a GxFrm field must allow for Nothing.
    ''' </summary>
    Public GxFrmGdsCode As Form
    Public GiRunPsnCode As Integer
    Public GxFrmPsnCode As Form
    Public GiRunTrsCode As Integer
    Public GxFrmTrsCode As Form

    Public GiRunGdsList As Integer
    Public GxFrmGdsList As Form
    Public GiRunPsnList As Integer
    Public GxFrmPsnList As Form
    Public GiRunTrsList As Integer
    Public GxFrmTrsList As Form
    Public GiRunExtList As Integer
    Public GxFrmExtList As Form

    Public GiRunTrsPris As Integer
    Public GxFrmTrsPris As Form
    Public GiRunChtPris As Integer
    Public GxFrmChtPris As Form
    Public GiRunGdsAmnt As Integer
    Public GxFrmGdsAmnt As Form

    Public GiRunMipChit As Integer
    Public GxFrmMipChit As Form
    Public GiRunMchChit As Integer
    Public GxFrmMchChit As Form
    Public GiRunCarChit As Integer
    Public GxFrmCarChit As Form
    Public GiRunExtChit As Integer
    Public GxFrmExtChit As Form

    Public GiRunMipClst As Integer
    Public GxFrmMipClst As Form
    Public GiRunMchClst As Integer
    Public GxFrmMchClst As Form
    Public GiRunCarClst As Integer
    Public GxFrmCarClst As Form
    Public GiRunExtClst As Integer
    Public GxFrmExtClst As Form

    Public GiRunMipGlst As Integer
    Public GxFrmMipGlst As Form
    Public GiRunMchGlst As Integer
    Public GxFrmMchGlst As Form
    Public GiRunCarGlst As Integer
    Public GxFrmCarGlst As Form
    Public GiRunExtGlst As Integer
    Public GxFrmExtGlst As Form

    Public GiRunMipIlbo As Integer
    Public GxFrmMipIlbo As Form
    Public GiRunMchIlbo As Integer
    Public GxFrmMchIlbo As Form

    Public GiRunMipMiji As Integer
    Public GxFrmMipMiji As Form
    Public GiRunMchMisu As Integer
    Public GxFrmMchMisu As Form

    Public GiRunMipWnjg As Integer
    Public GxFrmMipWnjg As Form
    Public GiRunMchWnjg As Integer
    Public GxFrmMchWnjg As Form

    Public GiRunGdsSeek As Integer
    Public GxFrmGdsSeek As Form
    Public GiRunGdsIlbo As Integer
    Public GxFrmGdsIlbo As Form
    Public GiRunGdsMimc As Integer
    Public GxFrmGdsMimc As Form
    Public GiRunGdsJego As Integer
    Public GxFrmGdsJego As Form
    Public GiRunCarJego As Integer
    Public GxFrmCarJego As Form
    Public GiRunBnkJego As Integer
    Public GxFrmBnkJego As Form
    Public GiRunExtJego As Integer
    Public GxFrmExtJego As Form

    Public GiRunGdsDjgo As Integer
    Public GxFrmGdsDjgo As Form
    Public GiRunCarDjgo As Integer
    Public GxFrmCarDjgo As Form
    Public GiRunBnkDjgo As Integer
    Public GxFrmBnkDjgo As Form
    Public GiRunExtDjgo As Integer
    Public GxFrmExtDjgo As Form

    Public GiRunGdsTjgo As Integer
    Public GxFrmGdsTjgo As Form
    Public GiRunExtTjgo As Integer
    Public GxFrmExtTjgo As Form

    Public GiRunPdaRecv As Integer
    Public GxFrmPdaRecv As Form
    Public GiRunPdaSend As Integer
    Public GxFrmPdaSend As Form
    Public GiRunDatDelt As Integer
    Public GxFrmDatDelt As Form
    Public GiRunPsnMeip As Integer
    Public GxFrmPsnMeip As Form
    Public GiRunPsnMech As Integer
    Public GxFrmPsnMech As Form
    Public GiRunMicIlbo As Integer
    Public GxFrmMicIlbo As Form
    Public GiRunMigList As Integer
    Public GxFrmMigList As Form
    Public GiRunMcgList As Integer
    Public GxFrmMcgList As Form
    Public GiRunExgList As Integer
    Public GxFrmExgList As Form

    Public GiRunComCode As Integer
    Public GxFrmComCode As Form
    Public GiRunPdaInit As Integer
    Public GxFrmPdaInit As Form
    Public GiRunChgPass As Integer
    Public GxFrmChgPass As Form
    Public GiRunMonCary As Integer
    Public GxFrmMonCary As Form
    Public GiRunMastChk As Integer
    Public GxFrmMastChk As Form

    ''' <summary>
    ''' The PDA-side connection and command are created once, when the module initializes, and all
    ''' callers share them. GtDisplayComName overwrites GAdoCmd.CommandText, so any other user of
    ''' GAdoCmd has to set its own text again before executing.
    ''' </summary>
    Public GAdoCon As New SqlCeConnection() ' PDA db.
    Public GAdoCmd As New SqlCeCommand()

    ''' <summary>
    ''' These are the server-side pair. The readers below whose names end in C take a SqlDataReader
    ''' from this side, while the others take a SqlCeDataReader from the PDA side.
    ''' </summary>
    Public SAdoCon As New SqlConnection()   ' Server db.
    Public SAdoCmd As New SqlCommand()


    ' 회사명을 mdiMain의 ComNameLbl에 표시.
    Public Sub GtDisplayComName()


        ' 회사명 조회하기.
        GAdoCmd.CommandText = " Select " & _
                              " ComName, ComPsn, ComSaupNo, ComUptae, ComJongmok, " & _
                              "         ComPost, ComAddr, ComTel, ComHp, ComFax, ComEmail, " & _
                              "         ComBank, ComBankNo, ComBankPsn, ComPrtName " & _
                              " From " & _
                              "   ComCode "
        ' The query text goes into the shared GAdoCmd, replacing whatever a previous caller left
        ' there.
        Dim AdoRst As SqlCeDataReader
        Dim AdoRec As Long

        ' ExecuteReader needs GAdoCmd to be bound to an open connection before this call. There is
        ' no error handler here, so a failure goes straight to the caller.
        AdoRst = GAdoCmd.ExecuteReader()

        ' All fields are cleared first, so an empty ComCode table leaves them as empty strings
        ' rather than as values from an earlier call.
        GsComName = ""
        GsComPsn = ""
        GsComSaupNo = ""
        GsComUptae = ""
        GsComJongmok = ""
        GsComPost = ""
        GsComAddr = ""
        GsComTel = ""
        GsComHp = ""
        GsComFax = ""
        GsComEmail = ""
        GsComBank = ""
        GsComBankNo = ""
        GsComBankPsn = ""
        GsComPrtName = ""

        ' Every row overwrites the same fields, so when ComCode has several rows the last row read
        ' wins. The query has no ORDER BY, so which row comes last is not fixed.
        Do While AdoRst.Read
            AdoRec = AdoRec + 1

            Dim liCol As Integer

            ' Each column follows the same pattern: look up its ordinal by name, then read it only
            ' when it is not null. IsDBNull returns a Boolean whose ToString is "False" for a
            ' present value, so the text comparison works as Not IsDBNull. GetString requires a
            ' string-typed column; any other type raises an exception.
            liCol = AdoRst.GetOrdinal("ComName")
            If (AdoRst.IsDBNull(liCol).ToString = "False") Then
                ' Trim strips leading and trailing spaces, so padded text such as "ABC   " is
                ' stored as "ABC".
                GsComName = Trim(AdoRst.GetString(liCol))
            Else
                GsComName = ""
            End If
            liCol = AdoRst.GetOrdinal("ComPsn")
            If (AdoRst.IsDBNull(liCol).ToString = "False") Then
                GsComPsn = Trim(AdoRst.GetString(liCol))
            Else
                GsComPsn = ""
            End If
            liCol = AdoRst.GetOrdinal("ComSaupNo")
            If (AdoRst.IsDBNull(liCol).ToString = "False") Then
                GsComSaupNo = Trim(AdoRst.GetString(liCol))
            Else
                GsComSaupNo = ""
            End If
            liCol = AdoRst.GetOrdinal("ComUptae")
            If (AdoRst.IsDBNull(liCol).ToString = "False") Then
                GsComUptae = Trim(AdoRst.GetString(liCol))
            Else
                GsComUptae = ""
            End If
            liCol = AdoRst.GetOrdinal("ComJongmok")
            If (AdoRst.IsDBNull(liCol).ToString = "False") Then
                GsComJongmok = Trim(AdoRst.GetString(liCol))
            Else
                GsComJongmok = ""
            End If
            liCol = AdoRst.GetOrdinal("ComPost")
            If (AdoRst.IsDBNull(liCol).ToString = "False") Then
                GsComPost = Trim(AdoRst.GetString(liCol))
            Else
                GsComPost = ""
            End If
            liCol = AdoRst.GetOrdinal("ComAddr")
            If (AdoRst.IsDBNull(liCol).ToString = "False") Then
                GsComAddr = Trim(AdoRst.GetString(liCol))
            Else
                GsComAddr = ""
            End If
            liCol = AdoRst.GetOrdinal("ComTel")
            If (AdoRst.IsDBNull(liCol).ToString = "False") Then
                GsComTel = Trim(AdoRst.GetString(liCol))
            Else
                GsComTel = ""
            End If
            liCol = AdoRst.GetOrdinal("ComHp")
            If (AdoRst.IsDBNull(liCol).ToString = "False") Then
                GsComHp = Trim(AdoRst.GetString(liCol))
            Else
                GsComHp = ""
            End If
            liCol = AdoRst.GetOrdinal("ComFax")
            If (AdoRst.IsDBNull(liCol).ToString = "False") Then
                GsComFax = Trim(AdoRst.GetString(liCol))
            Else
                GsComFax = ""
            End If
            liCol = AdoRst.GetOrdinal("ComEmail")
            If (AdoRst.IsDBNull(liCol).ToString = "False") Then
                GsComEmail = Trim(AdoRst.GetString(liCol))
            Else
                GsComEmail = ""
            End If
            liCol = AdoRst.GetOrdinal("ComBank")
            If (AdoRst.IsDBNull(liCol).ToString = "False") Then
                GsComBank = Trim(AdoRst.GetString(liCol))
            Else
                GsComBank = ""
            End If
            liCol = AdoRst.GetOrdinal("ComBankNo")
            If (AdoRst.IsDBNull(liCol).ToString = "False") Then
                GsComBankNo = Trim(AdoRst.GetString(liCol))
            Else
                GsComBankNo = ""
            End If
            liCol = AdoRst.GetOrdinal("ComBankPsn")
            If (AdoRst.IsDBNull(liCol).ToString = "False") Then
                GsComBankPsn = Trim(AdoRst.GetString(liCol))
            Else
                GsComBankPsn = ""
            End If
            liCol = AdoRst.GetOrdinal("ComPrtName")
            If (AdoRst.IsDBNull(liCol).ToString = "False") Then
                GsComPrtName = Trim(AdoRst.GetString(liCol))
            Else
                GsComPrtName = ""
            End If
        Loop

        ' The reader is closed before the label update, which frees it once all rows have been
        ' read.
        AdoRst.Close()

        ' mdiMain is reached through its VB default instance, so the label on that form changes
        ' whichever form calls this method.
        mdiMain.ComNameLbl.Text = GsComName

    End Sub

    ' 마우스 포인터를 활성/비활성화
    Public Sub GtMouseWait(ByVal Sel As Integer)
        ' Only 1 selects the wait cursor; 0 or any other value restores the default cursor.
        If Sel = 1 Then
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Else
            Windows.Forms.Cursor.Current = Cursors.Default
        End If
    End Sub

    ' 잠시 시간 지연을 시키는 역할(DoEvents)
    Public Sub GtDoEvents()
        ' This processes pending window messages so the UI can repaint and respond during a long
        ' loop. Event handlers may run inside this call, so shared fields can change across it.
        Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Reads a PDA-side column by name as a Decimal and maps null to 0. The value passes through
    ''' its text and Val, which reads up to the first character it cannot parse: "12.5kg" gives
    ''' 12.5, and text with no leading number gives 0. A column name absent from the result makes
    ''' GetOrdinal throw.
    ''' </summary>
    Public Function GcGetNullValue(ByRef fAdoRst As SqlCeDataReader, ByVal sColName As String) As Decimal
        Dim liCol As Integer

        liCol = fAdoRst.GetOrdinal(sColName)
        If (fAdoRst.IsDBNull(liCol).ToString = "False") Then
            ' Val returns a Double, which is converted to the Decimal result here.
            GcGetNullValue = Val(fAdoRst.GetValue(liCol).ToString())
        Else
            GcGetNullValue = 0
        End If

    End Function

    ''' <summary>
    ''' Reads a text column by name, trimmed, and maps null to an empty string. A caller therefore
    ''' cannot tell a null apart from an empty or all-space value. The column must be string-typed
    ''' for GetString to succeed.
    ''' </summary>
    Public Function GsGetNullString(ByRef fAdoRst As SqlCeDataReader, ByVal sColName As String) As String
        Dim liCol As Integer
        liCol = fAdoRst.GetOrdinal(sColName)
        If (fAdoRst.IsDBNull(liCol).ToString = "False") Then
            GsGetNullString = Trim(fAdoRst.GetString(liCol).ToString())
        Else
            GsGetNullString = ""
        End If

    End Function

    ''' <summary>
    ''' Server-side flag reader: null gives 0 and any non-zero value gives 1. A non-null zero leaves
    ''' the return value unassigned, and an unassigned VB function returns its type's default, here
    ''' Decimal 0.
    ''' </summary>
    Public Function GiGetNullBitC(ByRef fAdoRst As SqlDataReader, ByVal sColName As String) As Decimal
        Dim liCol As Integer
        Dim GiNullVal As Decimal

        liCol = fAdoRst.GetOrdinal(sColName)
        If (fAdoRst.IsDBNull(liCol).ToString = "False") Then
            ' A bit column arrives as a Boolean. Under implicit conversion, True becomes -1 in
            ' this Decimal, which is non-zero and so yields 1, while False becomes 0.
            GiNullVal = fAdoRst.GetValue(liCol)
            If (GiNullVal <> 0) Then
                GiGetNullBitC = 1
            End If
        Else
            GiGetNullBitC = 0
        End If

    End Function

    ''' <summary>
    ''' This works like GcGetNullValue, but for SqlDataReader results from the server connection,
    ''' with the same Val parsing and null-to-0 rule.
    ''' </summary>
    Public Function GcGetNullValueC(ByRef fAdoRst As SqlDataReader, ByVal sColName As String) As Decimal
        Dim liCol As Integer

        liCol = fAdoRst.GetOrdinal(sColName)
        If (fAdoRst.IsDBNull(liCol).ToString = "False") Then
            GcGetNullValueC = Val(fAdoRst.GetValue(liCol).ToString())
        Else
            GcGetNullValueC = 0
        End If

    End Function

    ''' <summary>
    ''' This works like GsGetNullString for server results: trimmed text, with null returned as an
    ''' empty string.
    ''' </summary>
    Public Function GsGetNullStringC(ByRef fAdoRst As SqlDataReader, ByVal sColName As String) As String
        Dim liCol As Integer
        liCol = fAdoRst.GetOrdinal(sColName)
        If (fAdoRst.IsDBNull(liCol).ToString = "False") Then
            GsGetNullStringC = Trim(fAdoRst.GetString(liCol).ToString())
        Else
            GsGetNullStringC = ""
        End If

    End Function

    ''' <summary>
    ''' The index-based readers skip the GetOrdinal lookup. idx is the zero-based position in the
    ''' SELECT list, so reordering the query's columns changes what each call reads, and an index
    ''' past the last column throws.
    ''' </summary>
    Public Function GcGetIdxNullValue(ByRef fAdoRst As SqlCeDataReader, ByVal idx As Integer) As Decimal

        If (fAdoRst.IsDBNull(idx).ToString = "False") Then
            GcGetIdxNullValue = Val(fAdoRst.GetValue(idx).ToString())
        Else
            GcGetIdxNullValue = 0
        End If

    End Function

    ''' <summary>
    ''' This is the index-based text reader for PDA results: trimmed, with null mapped to an empty
    ''' string.
    ''' </summary>
    Public Function GsGetIdxNullString(ByRef fAdoRst As SqlCeDataReader, ByVal idx As Integer) As String

        If (fAdoRst.IsDBNull(idx).ToString = "False") Then
            GsGetIdxNullString = Trim(fAdoRst.GetString(idx).ToString())
        Else
            GsGetIdxNullString = ""
        End If

    End Function

    ''' <summary>
    ''' This is the index-based numeric reader for server results, with null mapped to 0 through the
    ''' same Val parsing.
    ''' </summary>
    Public Function GcGetIdxNullValueC(ByRef fAdoRst As SqlDataReader, ByVal idx As Integer) As Decimal

        If (fAdoRst.IsDBNull(idx).ToString = "False") Then
            GcGetIdxNullValueC = Val(fAdoRst.GetValue(idx).ToString())
        Else
            GcGetIdxNullValueC = 0
        End If

    End Function

    ''' <summary>
    ''' This is the index-based text reader for server results, with the same trimming and null
    ''' rule.
    ''' </summary>
    Public Function GsGetIdxNullStringC(ByRef fAdoRst As SqlDataReader, ByVal idx As Integer) As String

        If (fAdoRst.IsDBNull(idx).ToString = "False") Then
            GsGetIdxNullStringC = Trim(fAdoRst.GetString(idx).ToString())
        Else
            GsGetIdxNullStringC = ""
        End If

    End Function

    ''' <summary>
    ''' The four swap routines exchange two values through a temporary. Both parameters are ByRef,
    ''' so the caller's variables change; passing a literal or another non-variable expression swaps
    ''' only a temporary.
    ''' </summary>
    Public Sub GiSwap(ByRef iVal1 As Integer, ByRef iVal2 As Integer)
        Dim iVal As Integer

        iVal = iVal1
        iVal1 = iVal2
        iVal2 = iVal

    End Sub

    Public Sub GoSwap(ByRef oVal1 As Long, ByRef oVal2 As Long)
        Dim oVal As Long

        oVal = oVal1
        oVal1 = oVal2
        oVal2 = oVal

    End Sub

    Public Sub GcSwap(ByRef cVal1 As Decimal, ByRef cVal2 As Decimal)
        Dim cVal As Decimal

        cVal = cVal1
        cVal1 = cVal2
        cVal2 = cVal

    End Sub

    Public Sub GsSwap(ByRef sVal1 As String, ByRef sVal2 As String)
        Dim sVal As String

        sVal = sVal1
        sVal1 = sVal2
        sVal2 = sVal
    End Sub

    ''' <summary>
    ''' Turns each character into a six-digit group and then shifts and moves the digits;
    ''' GsStringDecoding carries out the matching reverse steps. Empty input returns an empty string
    ''' at once.
    ''' </summary>
    Public Function GsStringEncoding(ByVal Str As String) As String

        Dim i As Integer
        Dim j As Integer
        Dim k As Long
        Dim E As String
        Dim OldStr As String
        Dim NewStr As String
        Dim l As String
        Dim m As Long

        NewStr = ""
        OldStr = Str
        E = ""
        ' k is the character count. It bounds the per-character loop and also sets how many times
        ' the final step runs.
        k = basString.GoLen(OldStr)
        If k = 0 Then GsStringEncoding = E : Exit Function
        For i = 1 To k
            Dim A As Long
            Dim B As String
            ' Asc gives the character code. A leading 1 marks a non-negative code and 2 a negative
            ' one, followed by the magnitude padded through the "00000" prefix, so code 65 gives
            ' the group 100065 before reordering.
            A = Asc(basString.GsMid(OldStr, i, 1))
            If A >= 0 Then
                B = "1" & basString.GsRight("00000" & A, 5)
            Else
                B = "2" & basString.GsRight("00000" & basValue.GcAbs(A), 5)
            End If
            ' The digits are reordered so that new positions 1 to 6 take old positions 6, 2, 4, 1,
            ' 5, 3. GsStringDecoding uses the inverse order 4, 2, 6, 3, 5, 1 to restore the group,
            ' so the two orders must change together.
            B = basString.GsMid(B, 6, 1) & basString.GsMid(B, 2, 1) & basString.GsMid(B, 4, 1) & basString.GsMid(B, 1, 1) & basString.GsMid(B, 5, 1) & basString.GsMid(B, 3, 1)

            l = ""
            ' Each digit gets its position (1 to 6) added, and only the last digit is kept, which
            ' is a shift modulo 10: digit 8 at position 5 gives 13, kept as 3.
            For j = 1 To 6

                m = Val(basString.GsMid(B, j, 1))
                m = m + j
                l = l & basString.GsRight(m, 1)

            Next

            E = E + l

        Next


        l = ""

        ' A second shift runs over the whole digit string and adds the last digit of the overall
        ' position. Position 13 adds 3, and position 20 adds 0.
        For i = 1 To basString.GoLen(E)

            m = Val(basString.GsMid(E, i, 1))

            m = m + Val(basString.GsRight(i, 1))

            l = l & basString.GsRight(m, 1)

        Next

        E = l
        ' This runs once per input character, each time rebuilding E from the GsMid slice followed
        ' by its first two characters.
        For j = 1 To k
            E = basString.GsMid(E, 3, 0) & basString.GsLeft(E, 2)
        Next
        GsStringEncoding = E


    End Function

    ''' <summary>
    ''' Reverses the encoding steps in the opposite order: the two-character moves first, then the
    ''' whole-string shift, then the per-group shift and reorder, and finally Chr for each group.
    ''' Any runtime error jumps to ErrHand, which returns an empty string even if some characters
    ''' were already decoded.
    ''' </summary>
    Public Function GsStringDecoding(ByVal Str As String) As String

        On Error GoTo ErrHand

        Dim i As Integer
        Dim j As Integer
        Dim k As Long
        Dim E As String
        Dim OldStr As String
        Dim NewStr As String
        NewStr = ""
        OldStr = Str
        E = ""
        ' Empty input returns an empty string before any of the group arithmetic runs.
        If basString.GoLen(OldStr) = 0 Then GsStringDecoding = E : Exit Function


        ' Every character became six digits, so length divided by 6 is the group count. The
        ' quotient is rounded when it is stored in the Long.
        k = basString.GoLen(OldStr) / 6

        For i = 1 To k

            ' Each pass moves the last two characters to the front, once per group: "123456"
            ' becomes "561234" after one pass.
            OldStr = basString.GsRight(OldStr, 2) & basString.GsLeft(OldStr, basString.GoLen(OldStr) - 2)

        Next

        Dim l As String, m As Long

        l = ""

        For i = 1 To basString.GoLen(OldStr)

            m = Val(basString.GsMid(OldStr, i, 1))

            ' This subtracts the last digit of the position with wrap-around. A stored 3 at
            ' position 5 gives 3+10-5 = 8. When m equals that digit the result is 10, whose kept
            ' last digit 0 matches an encoded 0.
            If m > Val(basString.GsRight(i, 1)) Then

                m = m - Val(basString.GsRight(i, 1))

            Else

                m = m + 10 - Val(basString.GsRight(i, 1))

            End If

            l = l & basString.GsRight(m, 1)

        Next

        OldStr = l


        For i = 1 To k

            ' This takes the i-th six-digit group; the groups start at positions 1, 7, 13 and so
            ' on.
            NewStr = basString.GsMid(OldStr, (i - 1) * 6 + 1, 6)
            E = ""

            For j = 1 To 6

                m = Val(basString.GsMid(NewStr, j, 1))
                ' The same wrap-around subtraction as above is applied, now using the position 1
                ' to 6 inside the group, which undoes the encoder's per-digit addition.
                If m > j Then
                    m = m - j
                Else
                    m = m + 10 - j
                End If

                E = E + basString.GsRight(m, 1)

            Next
            ' This applies the inverse of the encoder's reorder, bringing the sign digit back to
            ' the first position.
            NewStr = basString.GsMid(E, 4, 1) & basString.GsMid(E, 2, 1) & basString.GsMid(E, 6, 1) & basString.GsMid(E, 3, 1) & basString.GsMid(E, 5, 1) & basString.GsMid(E, 1, 1)
            E = NewStr
            NewStr = basString.GsMid(E, 2, 5)
            ' The first digit is the sign flag: 1 keeps the five-digit magnitude positive, and any
            ' other digit makes it negative. So 100065 gives 65, and 200065 gives -65.
            If basString.GsLeft(E, 1) = "1" Then
                m = Val(NewStr)
            Else
                m = Val(NewStr) * -1
            End If

            ' Chr maps the code back to a character. A code that Chr rejects raises an error,
            ' which reaches ErrHand and empties the whole result.
            NewStr = Chr(m)

            ' This appends to the function's own return variable, which starts as Nothing; String
            ' concatenation with + treats Nothing as an empty string.
            GsStringDecoding = GsStringDecoding + NewStr

        Next

        Exit Function
ErrHand:
        ' Returning an empty string on any error means a caller cannot tell a failed decode from
        ' an empty input.
        GsStringDecoding = ""

    End Function


End Module
