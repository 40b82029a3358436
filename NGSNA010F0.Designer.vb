<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NGSNA010F0
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GcShortcut1 = New GrapeCity.Win.Editors.GcShortcut(Me.components)
        Me.GcStylePlus1 = New GrapeCity.Win.Components.GcStylePlus()
        Me.cntBody = New GrapeCity.Win.Containers.GcContainer()
        Me.gcf注文書種類3 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf注文書種類2 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf注文書種類1 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcc注文書種類リテラル = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcc対象月 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcr対象年 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcf対象年 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcr対象月 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcf対象月 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcc発注区分リテラル = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcnグループコード = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcr学校名 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcn学校コード = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.linライン2 = New GrapeCity.Win.Buttons.GcLabel()
        Me.linライン1 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf操作案内2 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcc操作案内 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf対象区分見出し = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf操作案内1 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcrグループ名 = New GrapeCity.Win.Buttons.GcLabel()
        Me.cntButtons = New GrapeCity.Win.Containers.GcContainer()
        Me.gcc処理内容 = New GrapeCity.Win.Buttons.GcLabel()
        Me.GcLabel2 = New GrapeCity.Win.Buttons.GcLabel()
        Me.GcLabel3 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf処理内容2 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf処理内容1 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcbExcel = New GrapeCity.Win.Buttons.GcButton()
        Me.gcb終了 = New GrapeCity.Win.Buttons.GcButton()
        Me.TitleContainerCtrl1 = New ItsV8Tools.TitleContainerCtrl()
        Me.GcIme1 = New GrapeCity.Win.Editors.GcIme()
        Me.cntBody.SuspendLayout()
        CType(Me.gcr対象年, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcr対象月, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcnグループコード, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcn学校コード, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cntButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'GcShortcut1
        '
        '
        'GcStylePlus1
        '
        '
        'cntBody
        '
        Me.cntBody.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cntBody.ApplyCaptionFormat = GrapeCity.Win.Containers.ApplyToChild.All
        Me.cntBody.CaptionFormat = New GrapeCity.Win.Containers.CaptionFormat(120, 0, System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer)), System.Drawing.Color.White, System.Drawing.Color.White, New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte)), GrapeCity.Win.Common.TextHAlign.Center, GrapeCity.Win.Common.TextVAlign.Middle, GrapeCity.Win.Common.TextEffect.None, GrapeCity.Win.Containers.CaptionOrientation.Horizontal, GrapeCity.Win.Common.TextWrapMode.Default)
        Me.cntBody.Controls.Add(Me.gcf注文書種類3)
        Me.cntBody.Controls.Add(Me.gcf注文書種類2)
        Me.cntBody.Controls.Add(Me.gcf注文書種類1)
        Me.cntBody.Controls.Add(Me.gcc注文書種類リテラル)
        Me.cntBody.Controls.Add(Me.gcc対象月)
        Me.cntBody.Controls.Add(Me.gcr対象年)
        Me.cntBody.Controls.Add(Me.gcf対象年)
        Me.cntBody.Controls.Add(Me.gcr対象月)
        Me.cntBody.Controls.Add(Me.gcf対象月)
        Me.cntBody.Controls.Add(Me.gcc発注区分リテラル)
        Me.cntBody.Controls.Add(Me.gcnグループコード)
        Me.cntBody.Controls.Add(Me.gcr学校名)
        Me.cntBody.Controls.Add(Me.gcn学校コード)
        Me.cntBody.Controls.Add(Me.linライン2)
        Me.cntBody.Controls.Add(Me.linライン1)
        Me.cntBody.Controls.Add(Me.gcf操作案内2)
        Me.cntBody.Controls.Add(Me.gcc操作案内)
        Me.cntBody.Controls.Add(Me.gcf対象区分見出し)
        Me.cntBody.Controls.Add(Me.gcf操作案内1)
        Me.cntBody.Controls.Add(Me.gcrグループ名)
        Me.cntBody.Location = New System.Drawing.Point(6, 24)
        Me.cntBody.Name = "cntBody"
        Me.cntBody.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.cntBody.Size = New System.Drawing.Size(537, 254)
        Me.cntBody.TabIndex = 1
        '
        'gcf注文書種類3
        '
        Me.gcf注文書種類3.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf注文書種類3.Location = New System.Drawing.Point(133, 174)
        Me.gcf注文書種類3.Name = "gcf注文書種類3"
        Me.gcf注文書種類3.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf注文書種類3.Size = New System.Drawing.Size(321, 24)
        Me.gcf注文書種類3.TabIndex = 14
        Me.gcf注文書種類3.Text = "根菜･果実　　　注文書"
        Me.gcf注文書種類3.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcf注文書種類3.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcf注文書種類2
        '
        Me.gcf注文書種類2.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf注文書種類2.Location = New System.Drawing.Point(133, 150)
        Me.gcf注文書種類2.Name = "gcf注文書種類2"
        Me.gcf注文書種類2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf注文書種類2.Size = New System.Drawing.Size(321, 24)
        Me.gcf注文書種類2.TabIndex = 13
        Me.gcf注文書種類2.Text = "冷凍･冷蔵食品　注文書"
        Me.gcf注文書種類2.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcf注文書種類2.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcf注文書種類1
        '
        Me.gcf注文書種類1.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf注文書種類1.Location = New System.Drawing.Point(133, 126)
        Me.gcf注文書種類1.Name = "gcf注文書種類1"
        Me.gcf注文書種類1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf注文書種類1.Size = New System.Drawing.Size(321, 24)
        Me.gcf注文書種類1.TabIndex = 12
        Me.gcf注文書種類1.Text = "常温食品 　　　注文書"
        Me.gcf注文書種類1.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcf注文書種類1.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcc注文書種類リテラル
        '
        Me.gcc注文書種類リテラル.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc注文書種類リテラル.DisabledForeColor = System.Drawing.Color.White
        Me.gcc注文書種類リテラル.ForeColor = System.Drawing.Color.White
        Me.gcc注文書種類リテラル.Location = New System.Drawing.Point(9, 126)
        Me.gcc注文書種類リテラル.Name = "gcc注文書種類リテラル"
        Me.gcc注文書種類リテラル.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc注文書種類リテラル.Size = New System.Drawing.Size(120, 24)
        Me.gcc注文書種類リテラル.TabIndex = 11
        Me.gcc注文書種類リテラル.Text = "【注文書種類】"
        Me.gcc注文書種類リテラル.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcc注文書種類リテラル.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcc対象月
        '
        Me.gcc対象月.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc対象月.DisabledForeColor = System.Drawing.Color.White
        Me.gcc対象月.ForeColor = System.Drawing.Color.White
        Me.gcc対象月.Location = New System.Drawing.Point(9, 217)
        Me.gcc対象月.Name = "gcc対象月"
        Me.gcc対象月.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc対象月.Size = New System.Drawing.Size(120, 24)
        Me.gcc対象月.TabIndex = 15
        Me.gcc対象月.Text = "【対象月】　"
        Me.gcc対象月.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcc対象月.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcr対象年
        '
        Me.gcr対象年.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.CtrlEnter
        Me.gcr対象年.BackColor = System.Drawing.Color.White
        Me.gcr対象年.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcr対象年.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.gcr対象年.DisabledBackColor = System.Drawing.Color.White
        Me.gcr対象年.DisabledForeColor = System.Drawing.Color.Black
        Me.gcr対象年.DropDown.AllowDrop = False
        Me.gcr対象年.Enabled = False
        Me.gcr対象年.Fields.DecimalPart.MaxDigits = 0
        Me.gcr対象年.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcr対象年.Fields.IntegerPart.MaxDigits = 4
        Me.gcr対象年.Fields.IntegerPart.MinDigits = 1
        Me.gcr対象年.ForeColor = System.Drawing.Color.Black
        Me.gcr対象年.HighlightText = True
        Me.gcr対象年.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcr対象年.Location = New System.Drawing.Point(133, 217)
        Me.gcr対象年.Name = "gcr対象年"
        Me.gcr対象年.NegativeColor = System.Drawing.Color.Black
        Me.gcr対象年.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcr対象年.Size = New System.Drawing.Size(42, 24)
        Me.gcr対象年.Spin.AllowSpin = False
        Me.gcr対象年.TabIndex = 16
        Me.gcr対象年.Value = 9999D
        Me.gcr対象年.ValueSign = GrapeCity.Win.Editors.ValueSignControl.Positive
        '
        'gcf対象年
        '
        Me.gcf対象年.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf対象年.Location = New System.Drawing.Point(178, 217)
        Me.gcf対象年.Name = "gcf対象年"
        Me.gcf対象年.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf対象年.Size = New System.Drawing.Size(24, 24)
        Me.gcf対象年.TabIndex = 17
        Me.gcf対象年.Text = "年"
        Me.gcf対象年.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcf対象年.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcr対象月
        '
        Me.gcr対象月.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.CtrlEnter
        Me.gcr対象月.BackColor = System.Drawing.Color.White
        Me.gcr対象月.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcr対象月.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.gcr対象月.DisabledBackColor = System.Drawing.Color.White
        Me.gcr対象月.DisabledForeColor = System.Drawing.Color.Black
        Me.gcr対象月.DropDown.AllowDrop = False
        Me.gcr対象月.Enabled = False
        Me.gcr対象月.Fields.DecimalPart.MaxDigits = 0
        Me.gcr対象月.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcr対象月.Fields.IntegerPart.MaxDigits = 2
        Me.gcr対象月.Fields.IntegerPart.MinDigits = 1
        Me.gcr対象月.ForeColor = System.Drawing.Color.Black
        Me.gcr対象月.HighlightText = True
        Me.gcr対象月.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcr対象月.Location = New System.Drawing.Point(205, 217)
        Me.gcr対象月.MaxMinBehavior = GrapeCity.Win.Editors.MaxMinBehavior.Auto
        Me.gcr対象月.MaxValue = New Decimal(New Integer() {12, 0, 0, 0})
        Me.gcr対象月.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.gcr対象月.Name = "gcr対象月"
        Me.gcr対象月.NegativeColor = System.Drawing.Color.Black
        Me.gcr対象月.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcr対象月.Size = New System.Drawing.Size(27, 24)
        Me.gcr対象月.Spin.AllowSpin = False
        Me.gcr対象月.TabIndex = 18
        Me.gcr対象月.Value = 12D
        Me.gcr対象月.ValueSign = GrapeCity.Win.Editors.ValueSignControl.Positive
        '
        'gcf対象月
        '
        Me.gcf対象月.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf対象月.Location = New System.Drawing.Point(235, 217)
        Me.gcf対象月.Name = "gcf対象月"
        Me.gcf対象月.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf対象月.Size = New System.Drawing.Size(66, 24)
        Me.gcf対象月.TabIndex = 19
        Me.gcf対象月.Text = "月度分"
        Me.gcf対象月.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcf対象月.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcc発注区分リテラル
        '
        Me.gcc発注区分リテラル.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc発注区分リテラル.DisabledForeColor = System.Drawing.Color.White
        Me.gcc発注区分リテラル.ForeColor = System.Drawing.Color.White
        Me.gcc発注区分リテラル.Location = New System.Drawing.Point(9, 83)
        Me.gcc発注区分リテラル.Name = "gcc発注区分リテラル"
        Me.gcc発注区分リテラル.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc発注区分リテラル.Size = New System.Drawing.Size(120, 24)
        Me.gcc発注区分リテラル.TabIndex = 5
        Me.gcc発注区分リテラル.Text = "【発注区分】"
        Me.gcc発注区分リテラル.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcc発注区分リテラル.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcnグループコード
        '
        Me.gcnグループコード.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.CtrlEnter
        Me.gcnグループコード.BackColor = System.Drawing.Color.White
        Me.gcnグループコード.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcnグループコード.ContentAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.gcnグループコード.DisabledBackColor = System.Drawing.Color.White
        Me.gcnグループコード.DisabledForeColor = System.Drawing.Color.Black
        Me.gcnグループコード.DropDown.AllowDrop = False
        Me.gcnグループコード.Fields.DecimalPart.MaxDigits = 0
        Me.gcnグループコード.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcnグループコード.Fields.IntegerPart.MaxDigits = 1
        Me.gcnグループコード.Fields.IntegerPart.MinDigits = 1
        Me.gcnグループコード.ForeColor = System.Drawing.Color.Black
        Me.gcnグループコード.HighlightText = True
        Me.gcnグループコード.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcnグループコード.Location = New System.Drawing.Point(223, 83)
        Me.gcnグループコード.MaxMinBehavior = GrapeCity.Win.Editors.MaxMinBehavior.Auto
        Me.gcnグループコード.MaxValue = New Decimal(New Integer() {9, 0, 0, 0})
        Me.gcnグループコード.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.gcnグループコード.Name = "gcnグループコード"
        Me.gcnグループコード.NegativeColor = System.Drawing.Color.Black
        Me.gcnグループコード.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcnグループコード.Size = New System.Drawing.Size(26, 24)
        Me.gcnグループコード.Spin.AllowSpin = False
        Me.gcnグループコード.TabIndex = 9
        Me.gcnグループコード.Value = 1D
        Me.gcnグループコード.ValueSign = GrapeCity.Win.Editors.ValueSignControl.Positive
        '
        'gcr学校名
        '
        Me.gcr学校名.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.gcr学校名.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcr学校名.DisabledForeColor = System.Drawing.Color.Black
        Me.gcr学校名.Location = New System.Drawing.Point(310, 83)
        Me.gcr学校名.Name = "gcr学校名"
        Me.gcr学校名.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcr学校名.Size = New System.Drawing.Size(182, 24)
        Me.gcr学校名.TabIndex = 8
        Me.gcr学校名.Text = "xxxx-xxxx1xxxx-xxxx2xxxx-xxxx3xxxx-xxxx4"
        Me.gcr学校名.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcr学校名.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcn学校コード
        '
        Me.gcn学校コード.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.CtrlEnter
        Me.gcn学校コード.BackColor = System.Drawing.Color.White
        Me.gcn学校コード.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcn学校コード.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.gcn学校コード.DisabledBackColor = System.Drawing.Color.White
        Me.gcn学校コード.DisabledForeColor = System.Drawing.Color.Black
        Me.gcn学校コード.DropDown.AllowDrop = False
        Me.gcn学校コード.Fields.DecimalPart.MaxDigits = 0
        Me.gcn学校コード.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcn学校コード.Fields.IntegerPart.MaxDigits = 6
        Me.gcn学校コード.Fields.IntegerPart.MinDigits = 6
        Me.gcn学校コード.ForeColor = System.Drawing.Color.Black
        Me.gcn学校コード.HighlightText = True
        Me.gcn学校コード.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcn学校コード.Location = New System.Drawing.Point(223, 83)
        Me.gcn学校コード.Name = "gcn学校コード"
        Me.gcn学校コード.NegativeColor = System.Drawing.Color.Black
        Me.gcn学校コード.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcn学校コード.Size = New System.Drawing.Size(88, 24)
        Me.gcn学校コード.Spin.AllowSpin = False
        Me.gcn学校コード.TabIndex = 7
        Me.gcn学校コード.Value = 123456D
        Me.gcn学校コード.ValueSign = GrapeCity.Win.Editors.ValueSignControl.Positive
        '
        'linライン2
        '
        Me.linライン2.BackColor = System.Drawing.Color.Black
        Me.linライン2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.linライン2.DisabledForeColor = System.Drawing.Color.Black
        Me.linライン2.Location = New System.Drawing.Point(132, 64)
        Me.linライン2.Name = "linライン2"
        Me.linライン2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.linライン2.Size = New System.Drawing.Size(384, 1)
        Me.linライン2.TabIndex = 4
        Me.linライン2.TextHAlign = GrapeCity.Win.Common.TextHAlign.Justify
        Me.linライン2.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'linライン1
        '
        Me.linライン1.BackColor = System.Drawing.Color.Black
        Me.linライン1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.linライン1.DisabledForeColor = System.Drawing.Color.Black
        Me.linライン1.Location = New System.Drawing.Point(132, 38)
        Me.linライン1.Name = "linライン1"
        Me.linライン1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.linライン1.Size = New System.Drawing.Size(384, 1)
        Me.linライン1.TabIndex = 2
        Me.linライン1.TextHAlign = GrapeCity.Win.Common.TextHAlign.Justify
        Me.linライン1.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcf操作案内2
        '
        Me.gcf操作案内2.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf操作案内2.Location = New System.Drawing.Point(132, 40)
        Me.gcf操作案内2.Name = "gcf操作案内2"
        Me.gcf操作案内2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf操作案内2.Size = New System.Drawing.Size(384, 24)
        Me.gcf操作案内2.TabIndex = 3
        Me.gcf操作案内2.Text = "xxxx-xxxx1xxxx-xxxx2xxxx-xxxx3xxxx-xxxx4xxxx-xxxx5xxxx-xxxx6xxxx-xxxx7xxxx-xxxx8x" & _
    "xxx-xxxx9xxxx-xxxx0"
        Me.gcf操作案内2.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcf操作案内2.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcc操作案内
        '
        Me.gcc操作案内.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc操作案内.DisabledForeColor = System.Drawing.Color.White
        Me.gcc操作案内.ForeColor = System.Drawing.Color.White
        Me.gcc操作案内.Location = New System.Drawing.Point(9, 15)
        Me.gcc操作案内.Name = "gcc操作案内"
        Me.gcc操作案内.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc操作案内.Size = New System.Drawing.Size(120, 24)
        Me.gcc操作案内.TabIndex = 0
        Me.gcc操作案内.Text = "【操作案内】"
        Me.gcc操作案内.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcc操作案内.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcf対象区分見出し
        '
        Me.gcf対象区分見出し.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf対象区分見出し.Location = New System.Drawing.Point(133, 83)
        Me.gcf対象区分見出し.Name = "gcf対象区分見出し"
        Me.gcf対象区分見出し.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf対象区分見出し.Size = New System.Drawing.Size(89, 24)
        Me.gcf対象区分見出し.TabIndex = 6
        Me.gcf対象区分見出し.Text = "対象区分"
        Me.gcf対象区分見出し.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcf対象区分見出し.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcf操作案内1
        '
        Me.gcf操作案内1.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf操作案内1.Location = New System.Drawing.Point(132, 15)
        Me.gcf操作案内1.Name = "gcf操作案内1"
        Me.gcf操作案内1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf操作案内1.Size = New System.Drawing.Size(384, 24)
        Me.gcf操作案内1.TabIndex = 1
        Me.gcf操作案内1.Text = "xxxx-xxxx1xxxx-xxxx2xxxx-xxxx3xxxx-xxxx4xxxx-xxxx5xxxx-xxxx6xxxx-xxxx7xxxx-xxxx8x" & _
    "xxx-xxxx9xxxx-xxxx0"
        Me.gcf操作案内1.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcf操作案内1.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcrグループ名
        '
        Me.gcrグループ名.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.gcrグループ名.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcrグループ名.DisabledForeColor = System.Drawing.Color.Black
        Me.gcrグループ名.Location = New System.Drawing.Point(249, 83)
        Me.gcrグループ名.Name = "gcrグループ名"
        Me.gcrグループ名.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcrグループ名.Size = New System.Drawing.Size(243, 24)
        Me.gcrグループ名.TabIndex = 10
        Me.gcrグループ名.Text = "xxxx-xxxx1xxxx-xxxx2xxxx-xxxx3xxxx-xxxx4"
        Me.gcrグループ名.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcrグループ名.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'cntButtons
        '
        Me.cntButtons.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cntButtons.ApplyCaptionFormat = GrapeCity.Win.Containers.ApplyToChild.All
        Me.cntButtons.CaptionFormat = New GrapeCity.Win.Containers.CaptionFormat(120, 0, System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer)), System.Drawing.Color.White, System.Drawing.Color.White, New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte)), GrapeCity.Win.Common.TextHAlign.Center, GrapeCity.Win.Common.TextVAlign.Middle, GrapeCity.Win.Common.TextEffect.None, GrapeCity.Win.Containers.CaptionOrientation.Horizontal, GrapeCity.Win.Common.TextWrapMode.Default)
        Me.cntButtons.Controls.Add(Me.gcc処理内容)
        Me.cntButtons.Controls.Add(Me.GcLabel2)
        Me.cntButtons.Controls.Add(Me.GcLabel3)
        Me.cntButtons.Controls.Add(Me.gcf処理内容2)
        Me.cntButtons.Controls.Add(Me.gcf処理内容1)
        Me.cntButtons.Controls.Add(Me.gcbExcel)
        Me.cntButtons.Controls.Add(Me.gcb終了)
        Me.cntButtons.Location = New System.Drawing.Point(6, 286)
        Me.cntButtons.Name = "cntButtons"
        Me.cntButtons.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.cntButtons.Size = New System.Drawing.Size(537, 107)
        Me.cntButtons.TabIndex = 2
        '
        'gcc処理内容
        '
        Me.gcc処理内容.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc処理内容.DisabledForeColor = System.Drawing.Color.White
        Me.gcc処理内容.ForeColor = System.Drawing.Color.White
        Me.gcc処理内容.Location = New System.Drawing.Point(9, 6)
        Me.gcc処理内容.Name = "gcc処理内容"
        Me.gcc処理内容.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc処理内容.Size = New System.Drawing.Size(120, 24)
        Me.gcc処理内容.TabIndex = 0
        Me.gcc処理内容.Text = "【処理内容】"
        Me.gcc処理内容.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcc処理内容.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'GcLabel2
        '
        Me.GcLabel2.BackColor = System.Drawing.Color.Black
        Me.GcLabel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GcLabel2.DisabledForeColor = System.Drawing.Color.Black
        Me.GcLabel2.Location = New System.Drawing.Point(135, 29)
        Me.GcLabel2.Name = "GcLabel2"
        Me.GcLabel2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.GcLabel2.Size = New System.Drawing.Size(384, 1)
        Me.GcLabel2.TabIndex = 2
        Me.GcLabel2.Text = "～"
        Me.GcLabel2.TextHAlign = GrapeCity.Win.Common.TextHAlign.Justify
        Me.GcLabel2.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'GcLabel3
        '
        Me.GcLabel3.BackColor = System.Drawing.Color.Black
        Me.GcLabel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GcLabel3.DisabledForeColor = System.Drawing.Color.Black
        Me.GcLabel3.Location = New System.Drawing.Point(135, 53)
        Me.GcLabel3.Name = "GcLabel3"
        Me.GcLabel3.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.GcLabel3.Size = New System.Drawing.Size(384, 1)
        Me.GcLabel3.TabIndex = 4
        Me.GcLabel3.Text = "～"
        Me.GcLabel3.TextHAlign = GrapeCity.Win.Common.TextHAlign.Justify
        Me.GcLabel3.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcf処理内容2
        '
        Me.gcf処理内容2.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf処理内容2.Location = New System.Drawing.Point(135, 30)
        Me.gcf処理内容2.Name = "gcf処理内容2"
        Me.gcf処理内容2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf処理内容2.Size = New System.Drawing.Size(384, 24)
        Me.gcf処理内容2.TabIndex = 3
        Me.gcf処理内容2.Text = "xxxx-xxxx1xxxx-xxxx2xxxx-xxxx3xxxx-xxxx4xxxx-xxxx5xxxx-xxxx6xxxx-xxxx7xxxx-xxxx8x" & _
    "xxx-xxxx9xxxx-xxxx0"
        Me.gcf処理内容2.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcf処理内容2.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcf処理内容1
        '
        Me.gcf処理内容1.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf処理内容1.Location = New System.Drawing.Point(135, 6)
        Me.gcf処理内容1.Name = "gcf処理内容1"
        Me.gcf処理内容1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf処理内容1.Size = New System.Drawing.Size(384, 24)
        Me.gcf処理内容1.TabIndex = 1
        Me.gcf処理内容1.Text = "xxxx-xxxx1xxxx-xxxx2xxxx-xxxx3xxxx-xxxx4xxxx-xxxx5xxxx-xxxx6xxxx-xxxx7xxxx-xxxx8x" & _
    "xxx-xxxx9xxxx-xxxx0"
        Me.gcf処理内容1.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcf処理内容1.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcbExcel
        '
        Me.gcbExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gcbExcel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gcbExcel.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gcbExcel.Location = New System.Drawing.Point(162, 74)
        Me.gcbExcel.Name = "gcbExcel"
        Me.gcbExcel.PreventMultipleClick = True
        Me.gcbExcel.Size = New System.Drawing.Size(106, 27)
        Me.gcbExcel.TabIndex = 5
        Me.gcbExcel.Text = "Excel(F3)"
        Me.gcbExcel.UseVisualStyleBackColor = False
        '
        'gcb終了
        '
        Me.gcb終了.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gcb終了.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gcb終了.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gcb終了.Location = New System.Drawing.Point(267, 74)
        Me.gcb終了.Name = "gcb終了"
        Me.gcb終了.PreventMultipleClick = True
        Me.gcb終了.Size = New System.Drawing.Size(106, 27)
        Me.gcb終了.TabIndex = 6
        Me.gcb終了.Text = "終了(F10)"
        Me.gcb終了.UseVisualStyleBackColor = False
        '
        'TitleContainerCtrl1
        '
        Me.TitleContainerCtrl1.AutoSize = True
        Me.TitleContainerCtrl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TitleContainerCtrl1.Enabled = False
        Me.TitleContainerCtrl1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TitleContainerCtrl1.Location = New System.Drawing.Point(0, 0)
        Me.TitleContainerCtrl1.MaximumSize = New System.Drawing.Size(0, 22)
        Me.TitleContainerCtrl1.MinimumSize = New System.Drawing.Size(0, 22)
        Me.TitleContainerCtrl1.Name = "TitleContainerCtrl1"
        Me.TitleContainerCtrl1.Size = New System.Drawing.Size(549, 22)
        Me.TitleContainerCtrl1.TabIndex = 0
        Me.TitleContainerCtrl1.TabStop = False
        '
        'NGSNA010F0
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(549, 396)
        Me.Controls.Add(Me.TitleContainerCtrl1)
        Me.Controls.Add(Me.cntButtons)
        Me.Controls.Add(Me.cntBody)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Name = "NGSNA010F0"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "長崎県給注文書"
        Me.cntBody.ResumeLayout(False)
        CType(Me.gcr対象年, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcr対象月, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcnグループコード, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcn学校コード, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cntButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GcShortcut1 As GrapeCity.Win.Editors.GcShortcut
    Friend WithEvents GcStylePlus1 As GrapeCity.Win.Components.GcStylePlus
    Friend WithEvents cntBody As GrapeCity.Win.Containers.GcContainer
    Friend WithEvents cntButtons As GrapeCity.Win.Containers.GcContainer
    Friend WithEvents gcb終了 As GrapeCity.Win.Buttons.GcButton
    Friend WithEvents TitleContainerCtrl1 As ItsV8Tools.TitleContainerCtrl
    Friend WithEvents linライン1 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf操作案内1 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf操作案内2 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcc操作案内 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents linライン2 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcbExcel As GrapeCity.Win.Buttons.GcButton
    Friend WithEvents gcf対象区分見出し As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcc発注区分リテラル As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcnグループコード As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents gcr学校名 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcn学校コード As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents gcc対象月 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcr対象年 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents gcf対象年 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcr対象月 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents gcf対象月 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcrグループ名 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf注文書種類3 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf注文書種類2 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf注文書種類1 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcc注文書種類リテラル As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcc処理内容 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents GcLabel2 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents GcLabel3 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf処理内容2 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf処理内容1 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents GcIme1 As GrapeCity.Win.Editors.GcIme

End Class
