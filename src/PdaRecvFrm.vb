' Declares the designer-maintained half of a Windows Forms form: its labels, check boxes, buttons,
' panels and a text box as control fields, plus private integer and string state fields. The
' constructor calls InitializeComponent, the designer's setup routine, and the control fields stay
' Nothing until that call has run. Dispose releases the components container only on an explicit
' dispose, then always passes control to the base Form.
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these controls reachable from any code in the same assembly, and WithEvents
    ''' lets Handles clauses attach event handlers to whatever control object the field holds.
    ''' </summary>
    Friend WithEvents ComNameLbl As System.Windows.Forms.Label
    Friend WithEvents ChkComCode As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIdPass As System.Windows.Forms.CheckBox
    Friend WithEvents ChkManage As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSetts As System.Windows.Forms.CheckBox
    Friend WithEvents ChkGdsCode As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPsnCode As System.Windows.Forms.CheckBox
    Friend WithEvents ChkTrsCode As System.Windows.Forms.CheckBox
    Friend WithEvents ChkExtCode As System.Windows.Forms.CheckBox
    Friend WithEvents ChkTrsPris As System.Windows.Forms.CheckBox
    Friend WithEvents ChkMipPris As System.Windows.Forms.CheckBox
    Friend WithEvents ChkMchPris As System.Windows.Forms.CheckBox
    Friend WithEvents ChkCarChit As System.Windows.Forms.CheckBox
    Friend WithEvents ChkMipChit As System.Windows.Forms.CheckBox
    Friend WithEvents ChkMchChit As System.Windows.Forms.CheckBox
    Friend WithEvents ChkExtChit As System.Windows.Forms.CheckBox
    Friend WithEvents ChkExtMast As System.Windows.Forms.CheckBox
    Friend WithEvents ChkCarMast As System.Windows.Forms.CheckBox
    Friend WithEvents ChkTrsMast As System.Windows.Forms.CheckBox
    Friend WithEvents ChkBnkMast As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPsnMast As System.Windows.Forms.CheckBox
    Friend WithEvents ChkGdsMast As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ChtMonTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtEnterCmd As System.Windows.Forms.Button
    Friend WithEvents ChtExitCmd As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ChtMsg1Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtMsg3Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtMsg2Lbl As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ChtEdMonTxt As System.Windows.Forms.Label
    Friend WithEvents ChtStMonTxt As System.Windows.Forms.Label
    Friend WithEvents ChtEdYearTxt As System.Windows.Forms.Label
    Friend WithEvents ChtStYearTxt As System.Windows.Forms.Label
    Friend WithEvents ComMultiLbl As System.Windows.Forms.Label
    Friend WithEvents MainConnectCmd As System.Windows.Forms.Button
    Friend WithEvents ChtMonCmd As System.Windows.Forms.Button
    Friend WithEvents ChkAllDown As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Class-level Dim fields are Private and start at 0. Only fiWelderixMultiTable is reachable from
    ''' outside.
    ''' </summary>
    Dim fiFirstRun As Integer
    Public fiWelderixMultiTable As Integer
    ''' <summary>
    ''' In a Dim with a comma list, the trailing As Integer types every name in that list, so both
    ''' fields here are Integer.
    ''' </summary>
    Dim fiWelderixDbConnect, fiSw As Integer
    Dim fiMon, fiStYear, fiStMon, fiEdYear, fiEdMon As Integer
    Dim fiPcRead, fiPdaRead As Integer
    ''' <summary>
    ''' Unlike the numeric fields, these String fields start as Nothing, not as an empty string,
    ''' until something assigns them.
    ''' </summary>
    Dim fsPcInsert, fsPcUpdate, fsPcDelete, fsPcNextDelt As String

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor by default when only user
    ''' code is being debugged.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso stops the check early, so components.Dispose is skipped on a finalizer-driven
        ' call where disposing is False and when no container was ever created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This base call runs on every path, so the Form's own cleanup happens even when the
        ' container branch above is skipped.
        MyBase.Dispose(disposing)
    End Sub

End Class
