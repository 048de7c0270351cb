' A Windows Forms designer partial class for a form built from panels of buttons, radio buttons,
' text boxes, date pickers, a DataGrid and a grid of paired labels. It also holds form-level state
' as fields: a SQL string, row and column limits, a start and end date split into year, month and
' day, key and number pairs, a carry value, and a separate set of print fields with per-row and
' total Decimal amounts. The constructor builds the controls, and Dispose releases the designer's
' component container before the base form cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MipIlboFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent has to run before any control field is touched, because every WithEvents
    ''' control field stays Nothing until it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose, not from the finalizer. It is
        ' skipped when no designer component needed a container and components is still Nothing.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both cases, so the form's own handle and child controls are freed
        ' even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls. Assigning a new object to one of
    ''' these fields moves the handlers from the old control to the new one.
    ''' </summary>
    Friend WithEvents ChtSetsFme As System.Windows.Forms.Panel
    Friend WithEvents SetMonViewChk As System.Windows.Forms.CheckBox
    Friend WithEvents ChtCloseCmd As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ChtOdr2Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtOdr1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents InitColsCmd As System.Windows.Forms.Button
    Friend WithEvents ChtViewCmd As System.Windows.Forms.Button
    Friend WithEvents GotoEndCmd As System.Windows.Forms.Button
    Friend WithEvents GotoPgDnCmd As System.Windows.Forms.Button
    Friend WithEvents GotoDownCmd As System.Windows.Forms.Button
    Friend WithEvents GotoUpCmd As System.Windows.Forms.Button
    Friend WithEvents GotoPgUpCmd As System.Windows.Forms.Button
    Friend WithEvents GotoHomeCmd As System.Windows.Forms.Button
    Friend WithEvents ChtPrintCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSetsCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSeltCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEditCmd As System.Windows.Forms.Button
    Friend WithEvents ChtExitCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEnterCmd As System.Windows.Forms.Button
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ChtPtsSel2Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPtsSel1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtTitleFme As System.Windows.Forms.Panel
    Friend WithEvents ChtTitleCmd As System.Windows.Forms.Button
    Friend WithEvents ChtTrsHelpCmd As System.Windows.Forms.Button
    Friend WithEvents ChtPsnHelpCmd As System.Windows.Forms.Button
    Friend WithEvents ChtTrsNoCmd As System.Windows.Forms.Button
    Friend WithEvents ChtPsnNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtPsnNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtTrsNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtTrsNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtPsnNoCmd As System.Windows.Forms.Button
    Friend WithEvents ChtView2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTotCmd As System.Windows.Forms.Button
    Friend WithEvents ChtTotFme As System.Windows.Forms.Panel
    Friend WithEvents ChtTotCloseCmd As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChtTotGum7Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle7Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotGum6Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle6Lbl As System.Windows.Forms.Label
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

    Dim fiSw As Integer
    ''' <summary>
    ''' Holds a SQL statement as one plain string for the form to reuse.
    ''' </summary>
    Dim fsSeltSQL As String
    ''' <summary>
    ''' Long in Visual Basic is 64-bit, so these row and column limits are wider than the Integer
    ''' fields around them.
    ''' </summary>
    Dim foMaxRow As Long
    Dim foMaxCol As Long

    ''' <summary>
    ''' The start and end dates are kept as six separate Integer parts rather than as Date values.
    ''' </summary>
    Dim fiStYear As Integer
    Dim fiStMon As Integer
    Dim fiStDay As Integer
    Dim fiEdYear As Integer
    Dim fiEdMon As Integer
    Dim fiEdDay As Integer

    ''' <summary>
    ''' Each key or number pair stores a Decimal key next to a Long number.
    ''' </summary>
    Dim fcSetPsnKey As Decimal
    Dim foSetPsnNo As Long

    Dim fcSetTrsKey As Decimal
    Dim foSetTrsNo As Long

    Dim fcCarry As Decimal

    ''' <summary>
    ''' The printer object is created when the field is initialized, which happens before the
    ''' constructor body runs InitializeComponent. Each form instance gets its own printer.
    ''' </summary>
    Dim BbPrt As New Bluebird.BIP.Printer.Printer
    Dim fiPrtPts As Integer
    Dim foPrtPsnNo As Long
    Dim fsPrtPsnName As String
    Dim foPrtTrsNo As Long
    Dim fsPrtTrsName As String

    ''' <summary>
    ''' The print fields repeat the date-range parts with their own copies, apart from the fields
    ''' above.
    ''' </summary>
    Dim fiPrtStYear As Integer
    Dim fiPrtStMon As Integer
    Dim fiPrtStDay As Integer
    Dim fiPrtEdYear As Integer
    Dim fiPrtEdMon As Integer
    Dim fiPrtEdDay As Integer

    Dim fcPrtCarry As Decimal

    ''' <summary>
    ''' Per-row print values use Decimal, so adding them into totals keeps exact base-ten amounts
    ''' without binary rounding.
    ''' </summary>
    Dim fiPrtYear As Integer
    Dim fiPrtMon As Integer
    Dim fiPrtDay As Integer
    Dim fcPrtMech As Decimal
    Dim fcPrtDc As Decimal
    Dim fcPrtSugum As Decimal
    Dim fcPrtOisang As Decimal
    Dim fcPrtNow As Decimal

    ''' <summary>
    ''' The T-prefixed fields are the Decimal counterparts of four of the per-row amounts just
    ''' above.
    ''' </summary>
    Dim fcPrtTMech As Decimal
    Dim fcPrtTDc As Decimal
    Dim fcPrtTSugum As Decimal
    Dim fcPrtTOisang As Decimal

    ''' <summary>
    ''' These print values are kept as strings, not as typed date or time values.
    ''' </summary>
    Dim fsPrtPda As String
    Dim fsPrtDate As String
    Dim fsPrtTime As String

End Class
