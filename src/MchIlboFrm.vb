' Windows Forms designer half of a form that lays out five numbered pairs of labels and holds the
' form's working state as private fields: a start and end date split into year, month and day, two
' Decimal-key and Long-number pairs, a carry amount, and a printer object from the Bluebird BIP
' library. The constructor runs the designer setup before any other initialization, and Dispose
' releases the designer's component container.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MchIlboFrm

    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit dispose, not from the finalizer; a
        ' Nothing container is skipped, and the base class is always disposed afterwards.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind to these labels with Handles clauses; each number from 1
    ''' to 5 has one Title label and one Gum label.
    ''' </summary>
    Friend WithEvents ChtTotGum5Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle5Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotGum4Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle4Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotGum3Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle3Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotGum2Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle2Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotGum1Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle1Lbl As System.Windows.Forms.Label
#End Region

    Private fiSw As Integer

    Private fsSeltSQL As String
    Private foMaxRow As Long
    Private foMaxCol As Long
    '-- 기간
    Private fiStYear As Integer
    Private fiStMon As Integer
    Private fiStDay As Integer
    Private fiEdYear As Integer
    Private fiEdMon As Integer
    Private fiEdDay As Integer
    ''' <summary>
    ''' Each selection keeps a Decimal key next to a Long number, so the key and the number are
    ''' stored independently.
    ''' </summary>
    Private fcSetPsnKey As Decimal
    Private foSetPsnNo As Long
    Private fcSetTrsKey As Decimal
    Private foSetTrsNo As Long

    Private fcCarry As Decimal
    '기능 인쇄
    Private BbPrt As New Bluebird.BIP.Printer.Printer
    '--인쇄 시 변수
    Private fiPrtPts As Integer
    ''' <summary>
    ''' These fields mirror the selection fields (dates, person and transaction numbers, carry) as a
    ''' separate set, so printing can use values apart from the current ones.
    ''' </summary>
    Private foPrtPsnNo As Long
    Private fsPrtPsnName As String
    Private foPrtTrsNo As Long
    Private fsPrtTrsName As String
    Private fiPrtStYear As Integer
    Private fiPrtStMon As Integer
    Private fiPrtStDay As Integer
    Private fiPrtEdYear As Integer
    Private fiPrtEdMon As Integer
    Private fiPrtEdDay As Integer
    Private fcPrtCarry As Decimal
    Private fiPrtYear As Integer
    Private fiPrtMon As Integer
    Private fiPrtDay As Integer
    Private fcPrtMech As Decimal
    Private fcPrtDc As Decimal
    Private fcPrtSugum As Decimal
    Private fcPrtOisang As Decimal
    Private fcPrtNow As Decimal
    Private fcPrtTMech As Decimal
    Private fcPrtTDc As Decimal
    Private fcPrtTSugum As Decimal
    Private fcPrtTOisang As Decimal
    Private fsPrtPda As String
    Private fsPrtDate As String
    Private fsPrtTime As String

End Class
