' Declares the fields and lifetime code of a designer-generated Windows Forms class. The form
' holds WithEvents labels and check boxes, plus private integer date parts, a start and end
' year-month pair, two SQL text buffers and an error message that persist across calls on one form
' instance. The constructor builds the controls, and Dispose releases the component container
' before the base form.
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MastChkFrm
    Inherits System.Windows.Forms.Form

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any method with a Handles clause attach to these labels. The numbered
    ''' suffixes run 02 to 12 in the Car, Bnk and Ext groups.
    ''' </summary>
    Friend WithEvents ChtTrs02Txt As System.Windows.Forms.Label
    Friend WithEvents ChtCar12Txt As System.Windows.Forms.Label
    Friend WithEvents ChtCar11Txt As System.Windows.Forms.Label
    Friend WithEvents ChtCar10Txt As System.Windows.Forms.Label
    Friend WithEvents ChtCar09Txt As System.Windows.Forms.Label
    Friend WithEvents ChtCar08Txt As System.Windows.Forms.Label
    Friend WithEvents ChtCar07Txt As System.Windows.Forms.Label
    Friend WithEvents ChtCar06Txt As System.Windows.Forms.Label
    Friend WithEvents ChtCar05Txt As System.Windows.Forms.Label
    Friend WithEvents ChtCar04Txt As System.Windows.Forms.Label
    Friend WithEvents ChtCar03Txt As System.Windows.Forms.Label
    Friend WithEvents ChtCar02Txt As System.Windows.Forms.Label
    Friend WithEvents ChtBnk12Txt As System.Windows.Forms.Label
    Friend WithEvents ChtBnk11Txt As System.Windows.Forms.Label
    Friend WithEvents ChtBnk10Txt As System.Windows.Forms.Label
    Friend WithEvents ChtBnk09Txt As System.Windows.Forms.Label
    Friend WithEvents ChtBnk08Txt As System.Windows.Forms.Label
    Friend WithEvents ChtBnk07Txt As System.Windows.Forms.Label
    Friend WithEvents ChtBnk06Txt As System.Windows.Forms.Label
    Friend WithEvents ChtBnk05Txt As System.Windows.Forms.Label
    Friend WithEvents ChtBnk04Txt As System.Windows.Forms.Label
    Friend WithEvents ChtBnk03Txt As System.Windows.Forms.Label
    Friend WithEvents ChtBnk02Txt As System.Windows.Forms.Label
    Friend WithEvents ChtExt12Txt As System.Windows.Forms.Label
    Friend WithEvents ChtExt11Txt As System.Windows.Forms.Label
    Friend WithEvents ChtExt10Txt As System.Windows.Forms.Label
    Friend WithEvents ChtExt09Txt As System.Windows.Forms.Label
    Friend WithEvents ChtExt08Txt As System.Windows.Forms.Label
    Friend WithEvents ChtExt07Txt As System.Windows.Forms.Label
    Friend WithEvents ChtExt06Txt As System.Windows.Forms.Label
    Friend WithEvents ChtExt05Txt As System.Windows.Forms.Label
    Friend WithEvents ChtExt04Txt As System.Windows.Forms.Label
    Friend WithEvents ChtExt03Txt As System.Windows.Forms.Label
    Friend WithEvents ChtExt02Txt As System.Windows.Forms.Label
    ''' <summary>
    ''' These six check boxes are declared WithEvents so that Handles clauses can wire their events.
    ''' </summary>
    Friend WithEvents PsnChk As System.Windows.Forms.CheckBox
    Friend WithEvents TrsChk As System.Windows.Forms.CheckBox
    Friend WithEvents CarChk As System.Windows.Forms.CheckBox
    Friend WithEvents BnkChk As System.Windows.Forms.CheckBox
    Friend WithEvents ExtChk As System.Windows.Forms.CheckBox
    Friend WithEvents GdsChk As System.Windows.Forms.CheckBox
    Friend WithEvents Label105 As System.Windows.Forms.Label

    ''' <summary>
    ''' A single date is stored as separate integers rather than a DateTime, so each part can be
    ''' read or set on its own.
    ''' </summary>
    Private fiYear As Integer
    Private fiMon As Integer
    Private fiDay As Integer
    ''' <summary>
    ''' The start and end of a range each need both year and month to compare correctly; for
    ''' example, 2023-12 is earlier than 2024-01 even though 12 is greater than 1.
    ''' </summary>
    Private fiStYear As Integer
    Private fiStMon As Integer
    Private fiEdYear As Integer
    Private fiEdMon As Integer
    ''' <summary>
    ''' These strings start as Nothing until some code assigns them.
    ''' </summary>
    Private fsStrSQL1 As String
    Private fsStrSQL2 As String
    Private fsErrMsg As String

    ''' <summary>
    ''' InitializeComponent has to run here so the WithEvents fields are set before anything touches
    ''' them.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False (finalizer path), managed objects are left alone. The components
        ' field may be Nothing if no component needed a container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own handle and controls are released.
        MyBase.Dispose(disposing)
    End Sub

End Class
