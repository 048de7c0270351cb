<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class KeyBoardFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

    ''' <summary>
    ''' The fields below stay Nothing until InitializeComponent runs, so any code that touches
    ''' controls must come after that call. Code placed before it would throw
    ''' NullReferenceException.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The Form base must be constructed first, because InitializeComponent adds controls to
        ' the form's Controls collection.
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

        '참고: Dispose 콜을 사용하여 복사본을 생성하는 동안 Form1.Dispose()가 
        '      정리되지 않도록 InitializeComponent() 호출 다음에 초기화 코드를 추가하십시오. 
    End Sub

    '폼이 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call. On the finalizer path the managed
        ' components may already be gone and must not be touched.
        If disposing Then
            ' components stays Nothing when the designer added nothing that needs a container, so
            ' it is checked before use.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths so the form's own window handle and child controls are
        ' released.
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer
    Friend WithEvents KeyLenTxt As System.Windows.Forms.TextBox

#End Region

    ''' <summary>
    ''' This is an instance field, so every new keyboard form starts with it at 0 rather than
    ''' carrying a value over from an earlier form.
    ''' </summary>
    Private fiKeyShift As Integer

End Class
