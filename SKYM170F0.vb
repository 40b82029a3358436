Imports ItsEntity
Imports GrapeCity.Win
Imports GrapeCity.Win.Containers
Imports SKY.ItsV8Common
Imports ItsV8Tools
Imports GrapeCity.ActiveReports

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SKYM170F0
    Inherits System.Windows.Forms.Form

    'フォームはコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try wraps only the components release, so the base Dispose in Finally runs whether
        ' or not that release throws.
        Try
            ' The components are released only on an explicit Dispose call, not from the
            ' finalizer, when other managed objects may already be finalized.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposing an IContainer disposes every component that was added to it. It also
                ' releases their resources and timers, so they do not outlive the form.
                components.Dispose()
            End If
        Finally
            ' The call sits in Finally so the base form is still disposed even when disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles attach to these controls; assigning another
    ''' control to one of these fields moves those handlers to it.
    ''' </summary>
    Friend WithEvents GcMouse1 As GrapeCity.Win.Components.GcMouse
    ''' <summary>
    ''' Each of these fields stays Nothing until InitializeComponent creates its control and assigns
    ''' it.
    ''' </summary>
    Friend WithEvents TitleContainerCtrl1 As ItsV8Tools.TitleContainerCtrl
    Friend WithEvents cntBody1 As GrapeCity.Win.Containers.GcContainer
    Friend WithEvents GcShortcut1 As GrapeCity.Win.Editors.GcShortcut
    Friend WithEvents GcStylePlus1 As GrapeCity.Win.Components.GcStylePlus
    Friend WithEvents cntButtons As GrapeCity.Win.Containers.GcContainer
    Friend WithEvents linライン1 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents linライン2 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf操作案内2 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf操作案内1 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcbEXCEL表 As GrapeCity.Win.Buttons.GcButton
    Friend WithEvents gcc操作案内 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcb取消 As GrapeCity.Win.Buttons.GcButton
    Friend WithEvents gcb終了 As GrapeCity.Win.Buttons.GcButton
    ''' <summary>
    ''' GcNumber is a numeric editor. Its value is read as a number, not as text, so code that reads
    ''' it must handle an empty editor.
    ''' </summary>
    Friend WithEvents gcnスケジュールNo As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents cntHead As GrapeCity.Win.Containers.GcContainer
    Friend WithEvents GcLabel1 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents GcLabel3 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf処理内容2 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf処理内容1 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcc処理内容 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcb印刷 As GrapeCity.Win.Buttons.GcButton
    Friend WithEvents gcbプレビュー As GrapeCity.Win.Buttons.GcButton
    Friend WithEvents gcc印刷ｾﾝﾀｰ名 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcc印刷学校名 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcc連番 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcc印刷範囲 As GrapeCity.Win.Buttons.GcLabel
    ''' <summary>
    ''' These two numeric editors hold a year and a month separately. Code that combines them must
    ''' check that the pair forms a valid date.
    ''' </summary>
    Friend WithEvents gcn摘要日月 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents gcn摘要日年 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents gcf文字2 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf文字1 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents GcLabel2 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcn連番TO As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents gcn連番FR As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents gcn印刷範囲日TO As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents gcf文字8 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcn印刷範囲日FR As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents gcf文字7 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gct印刷ｾﾝﾀｰ名 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents gct印刷学校名 As GrapeCity.Win.Editors.GcTextBox
    Friend WithEvents gcf文字 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcc摘要範囲 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcc試案コード As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcc印刷学校 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcn学校コード As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents GcLabel4 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents GcLabel6 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents GcLabel5 As GrapeCity.Win.Buttons.GcLabel

#Region "定数"
    'タイトル文字列
    Private Const CstrTitleText As String = "献立使用材料表（予定）作成"
    ''' <summary>
    ''' Private Const values are fixed when the program is built and cannot change while it runs.
    ''' </summary>
    Private Const CstrListTitle As String = "献立使用材料表"
    ''' <summary>
    ''' The value 41 is fixed at build time. Changing it changes every place that uses it in this
    ''' class.
    ''' </summary>
    Private Const CintPageRowNum As Integer = 41

#End Region

#Region "メンバー変数"
    ''' <summary>
    ''' Typed as the base Control class, so any control can be held here. It is Nothing until
    ''' assigned.
    ''' </summary>
    Private PobjTopControl As Windows.Forms.Control
    ''' <summary>
    ''' These four Integer fields start at 0, so a year or month of 0 means the field has not been
    ''' set yet.
    ''' </summary>
    Private m_year1 As Integer
    Private m_month1 As Integer
    Private m_year2 As Integer
    Private m_month2 As Integer
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string. Calling a string method on them
    ''' before they are assigned throws NullReferenceException.
    ''' </summary>
    Private m_centerName As String
    Private m_ptn_KBN As String
    Private m_職員量区分 As Integer
    ''' <summary>
    ''' Decimal keeps exact decimal fractions, so rates multiplied into amounts avoid binary
    ''' floating-point rounding.
    ''' </summary>
    Private m_税率 As Decimal

    ''' <summary>
    ''' Public Const values are copied into any calling assembly when it is built. Changing one
    ''' needs those callers rebuilt. "90" is a String, so comparisons with it are text comparisons.
    ''' </summary>
    Public Const PstrShok90 As String = "90"
    Public Const PintKenky999 As Integer = 999
    Public Const PintHoknjo999 As Integer = 999
    ''' <summary>
    ''' These initializers set the same values the fields would have by default. They run when the
    ''' form is constructed, before the body of New.
    ''' </summary>
    Private PblnKYOKYU As Boolean = False
    Private PintKYOKYU_STT As Integer = 0
    Private PintKYOKYU_END As Integer = 0

    '初期処理で設定される値（Excel出力対応）
    Private _対象人数3_牛乳除去 As Integer
    Private _対象人数4_牛乳除去 As Integer

    ''' <summary>
    ''' This total is Decimal while the per-grade counts are Integer, so Integer values add into it
    ''' by widening without loss.
    ''' </summary>
    Private _人数合計 As Decimal         '人数用(総人数)
    Private _学年人数1 As Integer            '学年別人数１
    Private _学年人数2 As Integer            '学年別人数２
    Private _学年人数3 As Integer            '学年別人数３
    Private _学年人数4 As Integer            '学年別人数４
    Private _学年人数5 As Integer            '学年別人数５
    Private _学年人数6 As Integer            '学年別人数６
    Private _教員数 As Integer  '先生使用数

    Private _学校区分 As Integer

    ''' <summary>
    ''' Both flags start False on every new instance and keep their value for the life of the form.
    ''' </summary>
    Private FLG_終了確認不要 As Boolean = False
    Private isF10_Processed As Boolean = False

    ''' <summary>
    ''' The array is declared without a size, so it is Nothing until assigned. Reading Length or
    ''' indexing it before then throws.
    ''' </summary>
    Private _コマンドライン引数() As String


    'モード別画面属性
    Private _W印刷設定 As ItsEntity.W印刷設定

    ''' <summary>
    ''' This field holds its type's default value until the code assigns a state.
    ''' </summary>
    Private _ProcessState As SKYM170F0.ProcessState

#End Region

    ''' <summary>
    ''' InitializeComponent must run before anything else touches the form; until it does, every
    ''' control field above is Nothing and using one throws NullReferenceException.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
