' Declares part of a Windows Forms form: a set of event-bound controls and a large block of
' private working state, with no methods in this portion. The Imports bring in the SQL Server
' Compact and SQL Server client namespaces and the members of three project modules, so their
' members can be named unqualified anywhere in this file. Because the class is Partial, these
' declarations merge with the form's other declarations into one class. Only Private state is held
' here, so it is shared by all code of MipChitFrm and is not reachable from outside it.
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient
Imports 유비무환forPDA.basChitRead
Imports 유비무환forPDA.basChitWrite
Imports 유비무환forPDA.DevCommon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MipChitFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for designer-created components; it stays Nothing until something assigns it, so
    ''' disposal code must check it before use.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls with Handles clauses; assigning a new
    ''' control to one of these fields moves those handlers to the new instance. Friend makes them
    ''' reachable from anywhere in the same assembly.
    ''' </summary>
    Friend WithEvents ChtGdsGumTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsGumCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsGDangaTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsGDangaCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsIrt2Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtGdsIrt1Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtGdsIikTxt As System.Windows.Forms.TextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ChtGdsWongaTxt As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ChtMsu1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtMsu0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents ChtGdsSuChk As System.Windows.Forms.CheckBox
    Friend WithEvents ChtGdsSuDanCmd As System.Windows.Forms.Button
    Friend WithEvents ChtPrsSeltCmd As System.Windows.Forms.Button

    ''' <summary>
    ''' Fields start at their language defaults until assigned: 0 for Integer, Long and Decimal, and
    ''' Nothing for String. Code that reads a String field before setting it must therefore allow
    ''' for Nothing rather than an empty string.
    ''' </summary>
    Private fiSw As Integer
    Private fiYear As Integer
    Private fiMon As Integer
    Private fiDay As Integer
    Private fiGsPdanga As Integer
    Private fiGsBgBanol As Integer
    Private fiDcIik As Integer
    Private fiYsIik As Integer
    Private fiYsIik2 As Integer
    Private foMipChitChtNo As Long
    Private fiChitInput As Integer
    Private fiGodsInput As Integer
    Private fiEditRow As Integer
    Private fiEditCol As Integer
    Private fiGdsHelpRun As Integer
    Private fsCarryBak As String
    Private fsNowBak As String
    Private fsHabBak As String
    Private fsOisangBak As String
    Private fsTextBak As String
    Private fcChtNmiji As Decimal
    ''' <summary>
    ''' Declared with the MipChit type from the imported basChitWrite module, so it holds whatever
    ''' members that type defines.
    ''' </summary>
    Private Mip As basChitWrite.MipChit
    ''' <summary>
    ''' These Bak fields mirror the working fcMcg fields one for one, for example fcBakMcgSu beside
    ''' fcMcgSu. Decimal keeps the values in exact base-10 arithmetic, so a value such as 0.1 is
    ''' stored without binary rounding.
    ''' </summary>
    Private fcBakMcgSu As Decimal
    Private fcBakMcgBox As Decimal
    Private fcBakMcgEa As Decimal
    Private fcBakMcgDanga As Decimal
    Private fcBakMcgHab As Decimal
    Private fcBakMcgGDanga As Decimal
    Private fcMcgEdtGum As Decimal
    Private fcBakMcgEdtGum As Decimal
    Private fcBakMcgBuga As Decimal
    Private fcMcgGdsKey As Decimal
    Private fcBakGdsKey As Decimal
    Private fcMcgSu As Decimal
    Private fcMcgBox As Decimal
    Private fcMcgEa As Decimal
    Private fcMcgSu2 As Decimal
    Private fcMcgDanga As Decimal
    Private fcMcgGDanga As Decimal
    Private fcMcgHab As Decimal
    Private fcMcgGum As Decimal
    Private fcMcgBuga As Decimal
    Private fcMcgNtx As Decimal
    Private fcMcgZtax As Decimal
    Private fiMcgPasonChk As Integer
    Private fcMcgPDanga As Decimal
    Private fcMcgIik As Decimal
    Private fcMcgIrt1 As Decimal
    Private fcMcgIrt2 As Decimal
    Private fcMcgChaek As Decimal
    Private fiMcgChaChk As Integer
    Private fiMcgSss1 As Integer
    ''' <summary>
    ''' Unlike its Sss siblings this one is a Long, so it holds values beyond the Integer range of
    ''' about plus or minus 2.1 billion.
    ''' </summary>
    Private fiMcgSss2 As Long
    Private fiMcgSss3 As Integer
    Private fiMcgSss4 As Integer
    Private fiMcgSss5 As Integer
    Private fcGcdNo As Decimal
    Private fiBakGdsNo0 As Integer
    Private fiBakGdsNo1 As Integer
    Private fiBakGdsNo2 As Integer
    Private fsGcdName As String
    Private fsGcdKyg As String
    Private fsGcdBarcode As String
    Private fiGcdTax As Integer
    Private fiGcdZtax As Integer
    Private fcGcdBoxSu As Decimal
    Private fcTpsMeip1 As Decimal
    Private fcTpsMeip2 As Decimal
    Private fcTpsMech1 As Decimal
    Private fcTpsMech2 As Decimal
    Private fsTpsBarcode As String
    Private fcLstDanga As Decimal
    Private fcGcdMeip As Decimal
    Private fcGcdDanga As Decimal
    Private fcGcdDanga2 As Decimal
    Private fcGcdDanga3 As Decimal
    Private fcGcdMech As Decimal
    Private fcGcdMech2 As Decimal
    Private fcGcdMech3 As Decimal
    Private fcGcdSpMech As Decimal
    Private fcGcdSpMech2 As Decimal
    Private fcGcdSpMech3 As Decimal
    Private fcGcdSome As Decimal
    Private fcGcdSome2 As Decimal
    Private fcGcdYsIrt As Decimal
    Private foPsnNo As Long
    Private fsPsnName As String
    Private foTrsNo As Long
    Private fsTrsName As String
    Private fsTrsPsn As String
    Private fiTrsIO As Integer
    Private foTrsDam As Long
    Private foBnkNo As Long
    Private fsBnkName As String
    Private foBnkNo2 As Long
    Private fsBnkName2 As String
    Private foSetPsnNo As Long
    Private foSetBnkNo As Long
    ''' <summary>
    ''' Long rather than Integer, so these two limits hold values above 2,147,483,647 without
    ''' overflow.
    ''' </summary>
    Private foMaxRow As Long
    Private foMaxCol As Long
End Class
