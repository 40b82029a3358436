<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class NGSNA110F0
    Inherits System.Windows.Forms.Form

    'モ  ジ  ュ  ー  ル　：NGSNA110F0
    'モジュール名        ：給食用物資発注書
    'Windowsフォームデザイナー (VB.NET)

    ''' <summary>
    ''' Disposeオーバーライド
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GcShortcut1 = New GrapeCity.Win.Editors.GcShortcut(Me.components)
        Me.GcStylePlus1 = New GrapeCity.Win.Components.GcStylePlus()
        Me.cntBody = New GrapeCity.Win.Containers.GcContainer()
        Me.cnt名称 = New System.Windows.Forms.Panel()
        Me.grb正式名 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.grb略名 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.gcc食品名 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcc作成日付 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf日TO = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf日FR = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcn作成日TO = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcf作成日付範囲 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcn作成日FR = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcr作成月 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcr作成年 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcf月 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf年 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcr対象業者名TO = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcr対象業者名FR = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf矢印 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcn対象業者コードTO = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcn対象業者コードFR = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcc対象業者 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcc対象月 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcr対象年 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcf対象年 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcr対象月 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcf対象月 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcc発注区分リテラル = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcnグループコード = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcr学校名 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcn学校コード = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcf対象区分見出し = New GrapeCity.Win.Buttons.GcLabel()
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
        Me.cnt名称.SuspendLayout()
        CType(Me.gcn作成日TO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcn作成日FR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcr作成月, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcr作成年, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcn対象業者コードTO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcn対象業者コードFR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcr対象年, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcr対象月, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcnグループコード, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcn学校コード, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cntButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'cntBody
        '
        Me.cntBody.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cntBody.ApplyCaptionFormat = GrapeCity.Win.Containers.ApplyToChild.All
        Me.cntBody.CaptionFormat = New GrapeCity.Win.Containers.CaptionFormat(120, 0, System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer)), System.Drawing.Color.White, System.Drawing.Color.White, New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte)), GrapeCity.Win.Common.TextHAlign.Left, GrapeCity.Win.Common.TextVAlign.Center, GrapeCity.Win.Common.TextEffect.None, GrapeCity.Win.Containers.CaptionOrientation.Horizontal, GrapeCity.Win.Common.TextWrapMode.Default)
        Me.cntBody.Controls.Add(Me.cnt名称)
        Me.cntBody.Controls.Add(Me.gcc食品名)
        Me.cntBody.Controls.Add(Me.gcc作成日付)
        Me.cntBody.Controls.Add(Me.gcf日TO)
        Me.cntBody.Controls.Add(Me.gcf日FR)
        Me.cntBody.Controls.Add(Me.gcn作成日TO)
        Me.cntBody.Controls.Add(Me.gcf作成日付範囲)
        Me.cntBody.Controls.Add(Me.gcn作成日FR)
        Me.cntBody.Controls.Add(Me.gcr作成月)
        Me.cntBody.Controls.Add(Me.gcr作成年)
        Me.cntBody.Controls.Add(Me.gcf月)
        Me.cntBody.Controls.Add(Me.gcf年)
        Me.cntBody.Controls.Add(Me.gcr対象業者名TO)
        Me.cntBody.Controls.Add(Me.gcr対象業者名FR)
        Me.cntBody.Controls.Add(Me.gcf矢印)
        Me.cntBody.Controls.Add(Me.gcn対象業者コードTO)
        Me.cntBody.Controls.Add(Me.gcn対象業者コードFR)
        Me.cntBody.Controls.Add(Me.gcc対象業者)
        Me.cntBody.Controls.Add(Me.gcc対象月)
        Me.cntBody.Controls.Add(Me.gcr対象年)
        Me.cntBody.Controls.Add(Me.gcf対象年)
        Me.cntBody.Controls.Add(Me.gcr対象月)
        Me.cntBody.Controls.Add(Me.gcf対象月)
        Me.cntBody.Controls.Add(Me.gcc発注区分リテラル)
        Me.cntBody.Controls.Add(Me.gcnグループコード)
        Me.cntBody.Controls.Add(Me.gcr学校名)
        Me.cntBody.Controls.Add(Me.gcn学校コード)
        Me.cntBody.Controls.Add(Me.gcf対象区分見出し)
        Me.cntBody.Controls.Add(Me.gcrグループ名)
        Me.cntBody.Location = New System.Drawing.Point(6, 24)
        Me.cntBody.Name = "cntBody"
        Me.cntBody.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.cntBody.Size = New System.Drawing.Size(515, 225)
        Me.cntBody.TabIndex = 1
        '
        'cnt名称
        '
        Me.cnt名称.Controls.Add(Me.grb正式名)
        Me.cnt名称.Controls.Add(Me.grb略名)
        Me.cnt名称.Location = New System.Drawing.Point(120, 192)
        Me.cnt名称.Name = "cnt名称"
        Me.cnt名称.Size = New System.Drawing.Size(305, 28)
        Me.cnt名称.TabIndex = 28
        '
        'grb正式名
        '
        Me.grb正式名.Location = New System.Drawing.Point(5, 3)
        Me.grb正式名.Name = "grb正式名"
        Me.grb正式名.Size = New System.Drawing.Size(130, 21)
        Me.grb正式名.TabIndex = 0
        Me.grb正式名.TabStop = True
        Me.grb正式名.Text = "正式名を使用"
        Me.grb正式名.UseVisualStyleBackColor = True
        '
        'grb略名
        '
        Me.grb略名.Location = New System.Drawing.Point(150, 3)
        Me.grb略名.Name = "grb略名"
        Me.grb略名.Size = New System.Drawing.Size(130, 21)
        Me.grb略名.TabIndex = 1
        Me.grb略名.TabStop = True
        Me.grb略名.Text = "略名を使用"
        Me.grb略名.UseVisualStyleBackColor = True
        '
        'gcc食品名
        '
        Me.gcc食品名.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc食品名.DisabledForeColor = System.Drawing.Color.White
        Me.gcc食品名.ForeColor = System.Drawing.Color.White
        Me.gcc食品名.Location = New System.Drawing.Point(9, 192)
        Me.gcc食品名.Name = "gcc食品名"
        Me.gcc食品名.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc食品名.Size = New System.Drawing.Size(110, 24)
        Me.gcc食品名.TabIndex = 27
        Me.gcc食品名.Text = "【食品名】"
        Me.gcc食品名.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcc食品名.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcc作成日付
        '
        Me.gcc作成日付.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc作成日付.DisabledForeColor = System.Drawing.Color.White
        Me.gcc作成日付.ForeColor = System.Drawing.Color.White
        Me.gcc作成日付.Location = New System.Drawing.Point(9, 158)
        Me.gcc作成日付.Name = "gcc作成日付"
        Me.gcc作成日付.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc作成日付.Size = New System.Drawing.Size(110, 24)
        Me.gcc作成日付.TabIndex = 17
        Me.gcc作成日付.Text = "【作成日付】"
        Me.gcc作成日付.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcc作成日付.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcf日TO
        '
        Me.gcf日TO.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf日TO.Location = New System.Drawing.Point(332, 158)
        Me.gcf日TO.Name = "gcf日TO"
        Me.gcf日TO.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf日TO.Size = New System.Drawing.Size(26, 24)
        Me.gcf日TO.TabIndex = 26
        Me.gcf日TO.Text = "日"
        Me.gcf日TO.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcf日TO.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcf日FR
        '
        Me.gcf日FR.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf日FR.Location = New System.Drawing.Point(260, 158)
        Me.gcf日FR.Name = "gcf日FR"
        Me.gcf日FR.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf日FR.Size = New System.Drawing.Size(26, 24)
        Me.gcf日FR.TabIndex = 23
        Me.gcf日FR.Text = "日"
        Me.gcf日FR.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcf日FR.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcn作成日TO
        '
        Me.gcn作成日TO.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Disabled
        Me.gcn作成日TO.BackColor = System.Drawing.Color.White
        Me.gcn作成日TO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcn作成日TO.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.gcn作成日TO.DisabledBackColor = System.Drawing.Color.White
        Me.gcn作成日TO.DisabledForeColor = System.Drawing.Color.Black
        Me.gcn作成日TO.DropDown.AllowDrop = False
        Me.gcn作成日TO.Fields.DecimalPart.MaxDigits = 0
        Me.gcn作成日TO.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcn作成日TO.Fields.IntegerPart.MaxDigits = 2
        Me.gcn作成日TO.Fields.IntegerPart.MinDigits = 1
        Me.gcn作成日TO.ForeColor = System.Drawing.Color.Black
        Me.gcn作成日TO.HighlightText = True
        Me.gcn作成日TO.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcn作成日TO.Location = New System.Drawing.Point(306, 158)
        Me.gcn作成日TO.MaxValue = New Decimal(New Integer() {31, 0, 0, 0})
        Me.gcn作成日TO.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.gcn作成日TO.Name = "gcn作成日TO"
        Me.gcn作成日TO.NegativeColor = System.Drawing.Color.Black
        Me.gcn作成日TO.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcn作成日TO.Size = New System.Drawing.Size(26, 24)
        Me.gcn作成日TO.Spin.AllowSpin = False
        Me.gcn作成日TO.TabIndex = 25
        Me.gcn作成日TO.Value = New Decimal(New Integer() {31, 0, 0, 0})
        Me.gcn作成日TO.ValueSign = GrapeCity.Win.Editors.ValueSignControl.PositiveOnly
        '
        'gcf作成日付範囲
        '
        Me.gcf作成日付範囲.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf作成日付範囲.Location = New System.Drawing.Point(281, 158)
        Me.gcf作成日付範囲.Name = "gcf作成日付範囲"
        Me.gcf作成日付範囲.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf作成日付範囲.Size = New System.Drawing.Size(23, 24)
        Me.gcf作成日付範囲.TabIndex = 24
        Me.gcf作成日付範囲.Text = "～"
        Me.gcf作成日付範囲.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcf作成日付範囲.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcn作成日FR
        '
        Me.gcn作成日FR.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Disabled
        Me.gcn作成日FR.BackColor = System.Drawing.Color.White
        Me.gcn作成日FR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcn作成日FR.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.gcn作成日FR.DisabledBackColor = System.Drawing.Color.White
        Me.gcn作成日FR.DisabledForeColor = System.Drawing.Color.Black
        Me.gcn作成日FR.DropDown.AllowDrop = False
        Me.gcn作成日FR.Fields.DecimalPart.MaxDigits = 0
        Me.gcn作成日FR.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcn作成日FR.Fields.IntegerPart.MaxDigits = 2
        Me.gcn作成日FR.Fields.IntegerPart.MinDigits = 1
        Me.gcn作成日FR.ForeColor = System.Drawing.Color.Black
        Me.gcn作成日FR.HighlightText = True
        Me.gcn作成日FR.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcn作成日FR.Location = New System.Drawing.Point(234, 158)
        Me.gcn作成日FR.MaxValue = New Decimal(New Integer() {31, 0, 0, 0})
        Me.gcn作成日FR.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.gcn作成日FR.Name = "gcn作成日FR"
        Me.gcn作成日FR.NegativeColor = System.Drawing.Color.Black
        Me.gcn作成日FR.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcn作成日FR.Size = New System.Drawing.Size(26, 24)
        Me.gcn作成日FR.Spin.AllowSpin = False
        Me.gcn作成日FR.TabIndex = 22
        Me.gcn作成日FR.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.gcn作成日FR.ValueSign = GrapeCity.Win.Editors.ValueSignControl.PositiveOnly
        '
        'gcr作成月
        '
        Me.gcr作成月.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Disabled
        Me.gcr作成月.BackColor = System.Drawing.Color.White
        Me.gcr作成月.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcr作成月.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.gcr作成月.DisabledBackColor = System.Drawing.Color.White
        Me.gcr作成月.DisabledForeColor = System.Drawing.Color.Black
        Me.gcr作成月.DropDown.AllowDrop = False
        Me.gcr作成月.Enabled = False
        Me.gcr作成月.Fields.DecimalPart.MaxDigits = 0
        Me.gcr作成月.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcr作成月.Fields.IntegerPart.MaxDigits = 2
        Me.gcr作成月.Fields.IntegerPart.MinDigits = 1
        Me.gcr作成月.ForeColor = System.Drawing.Color.Black
        Me.gcr作成月.HighlightText = True
        Me.gcr作成月.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcr作成月.Location = New System.Drawing.Point(186, 158)
        Me.gcr作成月.MaxValue = New Decimal(New Integer() {12, 0, 0, 0})
        Me.gcr作成月.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.gcr作成月.Name = "gcr作成月"
        Me.gcr作成月.NegativeColor = System.Drawing.Color.Black
        Me.gcr作成月.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcr作成月.Size = New System.Drawing.Size(26, 24)
        Me.gcr作成月.Spin.AllowSpin = False
        Me.gcr作成月.TabIndex = 20
        Me.gcr作成月.Value = New Decimal(New Integer() {12, 0, 0, 0})
        Me.gcr作成月.ValueSign = GrapeCity.Win.Editors.ValueSignControl.PositiveOnly
        '
        'gcr作成年
        '
        Me.gcr作成年.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Disabled
        Me.gcr作成年.BackColor = System.Drawing.Color.White
        Me.gcr作成年.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcr作成年.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.gcr作成年.DisabledBackColor = System.Drawing.Color.White
        Me.gcr作成年.DisabledForeColor = System.Drawing.Color.Black
        Me.gcr作成年.DropDown.AllowDrop = False
        Me.gcr作成年.Enabled = False
        Me.gcr作成年.Fields.DecimalPart.MaxDigits = 0
        Me.gcr作成年.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcr作成年.Fields.IntegerPart.MaxDigits = 4
        Me.gcr作成年.Fields.IntegerPart.MinDigits = 1
        Me.gcr作成年.ForeColor = System.Drawing.Color.Black
        Me.gcr作成年.HighlightText = True
        Me.gcr作成年.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcr作成年.Location = New System.Drawing.Point(120, 158)
        Me.gcr作成年.Name = "gcr作成年"
        Me.gcr作成年.NegativeColor = System.Drawing.Color.Black
        Me.gcr作成年.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcr作成年.Size = New System.Drawing.Size(42, 24)
        Me.gcr作成年.Spin.AllowSpin = False
        Me.gcr作成年.TabIndex = 18
        Me.gcr作成年.Value = New Decimal(New Integer() {2018, 0, 0, 0})
        Me.gcr作成年.ValueSign = GrapeCity.Win.Editors.ValueSignControl.PositiveOnly
        '
        'gcf月
        '
        Me.gcf月.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf月.Location = New System.Drawing.Point(211, 158)
        Me.gcf月.Name = "gcf月"
        Me.gcf月.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf月.Size = New System.Drawing.Size(26, 24)
        Me.gcf月.TabIndex = 21
        Me.gcf月.Text = "月"
        Me.gcf月.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcf月.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcf年
        '
        Me.gcf年.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf年.Location = New System.Drawing.Point(162, 158)
        Me.gcf年.Name = "gcf年"
        Me.gcf年.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf年.Size = New System.Drawing.Size(23, 24)
        Me.gcf年.TabIndex = 19
        Me.gcf年.Text = "年"
        Me.gcf年.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcf年.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcr対象業者名TO
        '
        Me.gcr対象業者名TO.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.gcr対象業者名TO.DisabledForeColor = System.Drawing.Color.Black
        Me.gcr対象業者名TO.Location = New System.Drawing.Point(185, 124)
        Me.gcr対象業者名TO.Name = "gcr対象業者名TO"
        Me.gcr対象業者名TO.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcr対象業者名TO.Size = New System.Drawing.Size(303, 24)
        Me.gcr対象業者名TO.TabIndex = 16
        Me.gcr対象業者名TO.Text = "xxxx-xxxx1xxxx-xxxx2xxxx-xxxx3xxxx-xxxx4"
        Me.gcr対象業者名TO.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcr対象業者名TO.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcr対象業者名FR
        '
        Me.gcr対象業者名FR.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.gcr対象業者名FR.DisabledForeColor = System.Drawing.Color.Black
        Me.gcr対象業者名FR.Location = New System.Drawing.Point(185, 76)
        Me.gcr対象業者名FR.Name = "gcr対象業者名FR"
        Me.gcr対象業者名FR.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcr対象業者名FR.Size = New System.Drawing.Size(303, 24)
        Me.gcr対象業者名FR.TabIndex = 13
        Me.gcr対象業者名FR.Text = "xxxx-xxxx1xxxx-xxxx2xxxx-xxxx3xxxx-xxxx4"
        Me.gcr対象業者名FR.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcr対象業者名FR.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcf矢印
        '
        Me.gcf矢印.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf矢印.Location = New System.Drawing.Point(152, 100)
        Me.gcf矢印.Name = "gcf矢印"
        Me.gcf矢印.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf矢印.Size = New System.Drawing.Size(23, 24)
        Me.gcf矢印.TabIndex = 14
        Me.gcf矢印.Text = "↓"
        Me.gcf矢印.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcf矢印.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcn対象業者コードTO
        '
        Me.gcn対象業者コードTO.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Disabled
        Me.gcn対象業者コードTO.BackColor = System.Drawing.Color.White
        Me.gcn対象業者コードTO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcn対象業者コードTO.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.gcn対象業者コードTO.DisabledBackColor = System.Drawing.Color.White
        Me.gcn対象業者コードTO.DisabledForeColor = System.Drawing.Color.Black
        Me.gcn対象業者コードTO.DropDown.AllowDrop = False
        Me.gcn対象業者コードTO.Fields.DecimalPart.MaxDigits = 0
        Me.gcn対象業者コードTO.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcn対象業者コードTO.Fields.IntegerPart.MaxDigits = 6
        Me.gcn対象業者コードTO.Fields.IntegerPart.MinDigits = 6
        Me.gcn対象業者コードTO.ForeColor = System.Drawing.Color.Black
        Me.gcn対象業者コードTO.HighlightText = True
        Me.gcn対象業者コードTO.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcn対象業者コードTO.Location = New System.Drawing.Point(120, 124)
        Me.gcn対象業者コードTO.Name = "gcn対象業者コードTO"
        Me.gcn対象業者コードTO.NegativeColor = System.Drawing.Color.Black
        Me.gcn対象業者コードTO.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcn対象業者コードTO.Size = New System.Drawing.Size(65, 24)
        Me.gcn対象業者コードTO.Spin.AllowSpin = False
        Me.gcn対象業者コードTO.TabIndex = 15
        Me.gcn対象業者コードTO.Value = New Decimal(New Integer() {123456, 0, 0, 0})
        Me.gcn対象業者コードTO.ValueSign = GrapeCity.Win.Editors.ValueSignControl.PositiveOnly
        '
        'gcn対象業者コードFR
        '
        Me.gcn対象業者コードFR.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Disabled
        Me.gcn対象業者コードFR.BackColor = System.Drawing.Color.White
        Me.gcn対象業者コードFR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcn対象業者コードFR.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.gcn対象業者コードFR.DisabledBackColor = System.Drawing.Color.White
        Me.gcn対象業者コードFR.DisabledForeColor = System.Drawing.Color.Black
        Me.gcn対象業者コードFR.DropDown.AllowDrop = False
        Me.gcn対象業者コードFR.Fields.DecimalPart.MaxDigits = 0
        Me.gcn対象業者コードFR.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcn対象業者コードFR.Fields.IntegerPart.MaxDigits = 6
        Me.gcn対象業者コードFR.Fields.IntegerPart.MinDigits = 6
        Me.gcn対象業者コードFR.ForeColor = System.Drawing.Color.Black
        Me.gcn対象業者コードFR.HighlightText = True
        Me.gcn対象業者コードFR.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcn対象業者コードFR.Location = New System.Drawing.Point(120, 76)
        Me.gcn対象業者コードFR.Name = "gcn対象業者コードFR"
        Me.gcn対象業者コードFR.NegativeColor = System.Drawing.Color.Black
        Me.gcn対象業者コードFR.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcn対象業者コードFR.Size = New System.Drawing.Size(65, 24)
        Me.gcn対象業者コードFR.Spin.AllowSpin = False
        Me.gcn対象業者コードFR.TabIndex = 12
        Me.gcn対象業者コードFR.Value = New Decimal(New Integer() {123456, 0, 0, 0})
        Me.gcn対象業者コードFR.ValueSign = GrapeCity.Win.Editors.ValueSignControl.PositiveOnly
        '
        'gcc対象業者
        '
        Me.gcc対象業者.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc対象業者.DisabledForeColor = System.Drawing.Color.White
        Me.gcc対象業者.ForeColor = System.Drawing.Color.White
        Me.gcc対象業者.Location = New System.Drawing.Point(9, 76)
        Me.gcc対象業者.Name = "gcc対象業者"
        Me.gcc対象業者.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc対象業者.Size = New System.Drawing.Size(110, 24)
        Me.gcc対象業者.TabIndex = 11
        Me.gcc対象業者.Text = "【対象業者】　"
        Me.gcc対象業者.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcc対象業者.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcc対象月
        '
        Me.gcc対象月.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc対象月.DisabledForeColor = System.Drawing.Color.White
        Me.gcc対象月.ForeColor = System.Drawing.Color.White
        Me.gcc対象月.Location = New System.Drawing.Point(9, 42)
        Me.gcc対象月.Name = "gcc対象月"
        Me.gcc対象月.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc対象月.Size = New System.Drawing.Size(110, 24)
        Me.gcc対象月.TabIndex = 6
        Me.gcc対象月.Text = "【対象月】　"
        Me.gcc対象月.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcc対象月.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcr対象年
        '
        Me.gcr対象年.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Disabled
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
        Me.gcr対象年.Location = New System.Drawing.Point(120, 42)
        Me.gcr対象年.Name = "gcr対象年"
        Me.gcr対象年.NegativeColor = System.Drawing.Color.Black
        Me.gcr対象年.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcr対象年.Size = New System.Drawing.Size(42, 24)
        Me.gcr対象年.Spin.AllowSpin = False
        Me.gcr対象年.TabIndex = 7
        Me.gcr対象年.Value = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.gcr対象年.ValueSign = GrapeCity.Win.Editors.ValueSignControl.PositiveOnly
        '
        'gcf対象年
        '
        Me.gcf対象年.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf対象年.Location = New System.Drawing.Point(165, 42)
        Me.gcf対象年.Name = "gcf対象年"
        Me.gcf対象年.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf対象年.Size = New System.Drawing.Size(24, 24)
        Me.gcf対象年.TabIndex = 8
        Me.gcf対象年.Text = "年"
        Me.gcf対象年.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcf対象年.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcr対象月
        '
        Me.gcr対象月.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Disabled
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
        Me.gcr対象月.Location = New System.Drawing.Point(192, 42)
        Me.gcr対象月.MaxMinBehavior = GrapeCity.Win.Editors.MaxMinBehavior.Constraint
        Me.gcr対象月.MaxValue = New Decimal(New Integer() {12, 0, 0, 0})
        Me.gcr対象月.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.gcr対象月.Name = "gcr対象月"
        Me.gcr対象月.NegativeColor = System.Drawing.Color.Black
        Me.gcr対象月.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcr対象月.Size = New System.Drawing.Size(27, 24)
        Me.gcr対象月.Spin.AllowSpin = False
        Me.gcr対象月.TabIndex = 9
        Me.gcr対象月.Value = New Decimal(New Integer() {12, 0, 0, 0})
        Me.gcr対象月.ValueSign = GrapeCity.Win.Editors.ValueSignControl.PositiveOnly
        '
        'gcf対象月
        '
        Me.gcf対象月.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf対象月.Location = New System.Drawing.Point(222, 42)
        Me.gcf対象月.Name = "gcf対象月"
        Me.gcf対象月.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf対象月.Size = New System.Drawing.Size(66, 24)
        Me.gcf対象月.TabIndex = 10
        Me.gcf対象月.Text = "月度分"
        Me.gcf対象月.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcf対象月.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcc発注区分リテラル
        '
        Me.gcc発注区分リテラル.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc発注区分リテラル.DisabledForeColor = System.Drawing.Color.White
        Me.gcc発注区分リテラル.ForeColor = System.Drawing.Color.White
        Me.gcc発注区分リテラル.Location = New System.Drawing.Point(9, 8)
        Me.gcc発注区分リテラル.Name = "gcc発注区分リテラル"
        Me.gcc発注区分リテラル.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc発注区分リテラル.Size = New System.Drawing.Size(110, 24)
        Me.gcc発注区分リテラル.TabIndex = 0
        Me.gcc発注区分リテラル.Text = "【発注区分】"
        Me.gcc発注区分リテラル.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcc発注区分リテラル.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcnグループコード
        '
        Me.gcnグループコード.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Disabled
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
        Me.gcnグループコード.Location = New System.Drawing.Point(210, 8)
        Me.gcnグループコード.MaxMinBehavior = GrapeCity.Win.Editors.MaxMinBehavior.Constraint
        Me.gcnグループコード.MaxValue = New Decimal(New Integer() {9, 0, 0, 0})
        Me.gcnグループコード.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.gcnグループコード.Name = "gcnグループコード"
        Me.gcnグループコード.NegativeColor = System.Drawing.Color.Black
        Me.gcnグループコード.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcnグループコード.Size = New System.Drawing.Size(26, 24)
        Me.gcnグループコード.Spin.AllowSpin = False
        Me.gcnグループコード.TabIndex = 4
        Me.gcnグループコード.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.gcnグループコード.ValueSign = GrapeCity.Win.Editors.ValueSignControl.PositiveOnly
        '
        'gcr学校名
        '
        Me.gcr学校名.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.gcr学校名.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcr学校名.DisabledForeColor = System.Drawing.Color.Black
        Me.gcr学校名.Location = New System.Drawing.Point(297, 8)
        Me.gcr学校名.Name = "gcr学校名"
        Me.gcr学校名.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcr学校名.Size = New System.Drawing.Size(180, 24)
        Me.gcr学校名.TabIndex = 3
        Me.gcr学校名.Text = "xxxx-xxxx1xxxx-xxxx2xxxx-xxxx3xxxx-xxxx4"
        Me.gcr学校名.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcr学校名.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcn学校コード
        '
        Me.gcn学校コード.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Disabled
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
        Me.gcn学校コード.Location = New System.Drawing.Point(210, 8)
        Me.gcn学校コード.Name = "gcn学校コード"
        Me.gcn学校コード.NegativeColor = System.Drawing.Color.Black
        Me.gcn学校コード.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcn学校コード.Size = New System.Drawing.Size(88, 24)
        Me.gcn学校コード.Spin.AllowSpin = False
        Me.gcn学校コード.TabIndex = 2
        Me.gcn学校コード.Value = New Decimal(New Integer() {123456, 0, 0, 0})
        Me.gcn学校コード.ValueSign = GrapeCity.Win.Editors.ValueSignControl.PositiveOnly
        '
        'gcf対象区分見出し
        '
        Me.gcf対象区分見出し.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf対象区分見出し.Location = New System.Drawing.Point(120, 8)
        Me.gcf対象区分見出し.Name = "gcf対象区分見出し"
        Me.gcf対象区分見出し.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf対象区分見出し.Size = New System.Drawing.Size(89, 24)
        Me.gcf対象区分見出し.TabIndex = 1
        Me.gcf対象区分見出し.Text = "対象区分"
        Me.gcf対象区分見出し.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcf対象区分見出し.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcrグループ名
        '
        Me.gcrグループ名.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.gcrグループ名.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcrグループ名.DisabledForeColor = System.Drawing.Color.Black
        Me.gcrグループ名.Location = New System.Drawing.Point(236, 8)
        Me.gcrグループ名.Name = "gcrグループ名"
        Me.gcrグループ名.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcrグループ名.Size = New System.Drawing.Size(139, 24)
        Me.gcrグループ名.TabIndex = 5
        Me.gcrグループ名.Text = "xxxx-xxxx1xxxx-xxxx2xxxx-xxxx3xxxx-xxxx4"
        Me.gcrグループ名.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcrグループ名.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'cntButtons
        '
        Me.cntButtons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cntButtons.ApplyCaptionFormat = GrapeCity.Win.Containers.ApplyToChild.All
        Me.cntButtons.CaptionFormat = New GrapeCity.Win.Containers.CaptionFormat(120, 0, System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer)), System.Drawing.Color.White, System.Drawing.Color.White, New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte)), GrapeCity.Win.Common.TextHAlign.Left, GrapeCity.Win.Common.TextVAlign.Center, GrapeCity.Win.Common.TextEffect.None, GrapeCity.Win.Containers.CaptionOrientation.Horizontal, GrapeCity.Win.Common.TextWrapMode.Default)
        Me.cntButtons.Controls.Add(Me.gcc処理内容)
        Me.cntButtons.Controls.Add(Me.GcLabel2)
        Me.cntButtons.Controls.Add(Me.GcLabel3)
        Me.cntButtons.Controls.Add(Me.gcf処理内容2)
        Me.cntButtons.Controls.Add(Me.gcf処理内容1)
        Me.cntButtons.Controls.Add(Me.gcbExcel)
        Me.cntButtons.Controls.Add(Me.gcb終了)
        Me.cntButtons.Location = New System.Drawing.Point(6, 252)
        Me.cntButtons.Name = "cntButtons"
        Me.cntButtons.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.cntButtons.Size = New System.Drawing.Size(515, 95)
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
        Me.gcc処理内容.Size = New System.Drawing.Size(110, 24)
        Me.gcc処理内容.TabIndex = 0
        Me.gcc処理内容.Text = "【処理内容】"
        Me.gcc処理内容.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcc処理内容.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'GcLabel2
        '
        Me.GcLabel2.BackColor = System.Drawing.Color.Black
        Me.GcLabel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GcLabel2.DisabledForeColor = System.Drawing.Color.Black
        Me.GcLabel2.Location = New System.Drawing.Point(126, 29)
        Me.GcLabel2.Name = "GcLabel2"
        Me.GcLabel2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.GcLabel2.Size = New System.Drawing.Size(384, 1)
        Me.GcLabel2.TabIndex = 2
        Me.GcLabel2.Text = "～"
        Me.GcLabel2.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.GcLabel2.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'GcLabel3
        '
        Me.GcLabel3.BackColor = System.Drawing.Color.Black
        Me.GcLabel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GcLabel3.DisabledForeColor = System.Drawing.Color.Black
        Me.GcLabel3.Location = New System.Drawing.Point(126, 53)
        Me.GcLabel3.Name = "GcLabel3"
        Me.GcLabel3.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.GcLabel3.Size = New System.Drawing.Size(384, 1)
        Me.GcLabel3.TabIndex = 3
        Me.GcLabel3.Text = "～"
        Me.GcLabel3.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.GcLabel3.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcf処理内容2
        '
        Me.gcf処理内容2.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf処理内容2.Location = New System.Drawing.Point(126, 30)
        Me.gcf処理内容2.Name = "gcf処理内容2"
        Me.gcf処理内容2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf処理内容2.Size = New System.Drawing.Size(384, 24)
        Me.gcf処理内容2.TabIndex = 3
        Me.gcf処理内容2.Text = "xxxx-xxxx1xxxx-xxxx2xxxx-xxxx3xxxx-xxxx4xxxx-xxxx5xxxx-xxxx6xxxx-xxxx7xxxx-xxxx8xx" &
    "xx-xxxx9xxxx-xxxx0"
        Me.gcf処理内容2.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcf処理内容2.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcf処理内容1
        '
        Me.gcf処理内容1.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf処理内容1.Location = New System.Drawing.Point(126, 6)
        Me.gcf処理内容1.Name = "gcf処理内容1"
        Me.gcf処理内容1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf処理内容1.Size = New System.Drawing.Size(384, 24)
        Me.gcf処理内容1.TabIndex = 1
        Me.gcf処理内容1.Text = "xxxx-xxxx1xxxx-xxxx2xxxx-xxxx3xxxx-xxxx4xxxx-xxxx5xxxx-xxxx6xxxx-xxxx7xxxx-xxxx8xx" &
    "xx-xxxx9xxxx-xxxx0"
        Me.gcf処理内容1.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcf処理内容1.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcbExcel
        '
        Me.gcbExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gcbExcel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gcbExcel.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gcbExcel.Location = New System.Drawing.Point(153, 62)
        Me.gcbExcel.Name = "gcbExcel"
        Me.gcbExcel.PreventMultipleClick = True
        Me.gcbExcel.Size = New System.Drawing.Size(106, 27)
        Me.gcbExcel.TabIndex = 4
        Me.gcbExcel.Text = "Excel(F3)"
        Me.gcbExcel.UseVisualStyleBackColor = False
        '
        'gcb終了
        '
        Me.gcb終了.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gcb終了.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gcb終了.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gcb終了.Location = New System.Drawing.Point(258, 62)
        Me.gcb終了.Name = "gcb終了"
        Me.gcb終了.PreventMultipleClick = True
        Me.gcb終了.Size = New System.Drawing.Size(106, 27)
        Me.gcb終了.TabIndex = 5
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
        Me.TitleContainerCtrl1.Size = New System.Drawing.Size(527, 22)
        Me.TitleContainerCtrl1.TabIndex = 0
        Me.TitleContainerCtrl1.TabStop = False
        '
        'NGSNA110F0
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(527, 350)
        Me.Controls.Add(Me.TitleContainerCtrl1)
        Me.Controls.Add(Me.cntButtons)
        Me.Controls.Add(Me.cntBody)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Name = "NGSNA110F0"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "給食用物資発注書"
        Me.cntBody.ResumeLayout(False)
        Me.cnt名称.ResumeLayout(False)
        CType(Me.gcn作成日TO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcn作成日FR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcr作成月, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcr作成年, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcn対象業者コードTO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcn対象業者コードFR, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents gcc処理内容 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents GcLabel2 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents GcLabel3 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf処理内容2 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf処理内容1 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents GcIme1 As GrapeCity.Win.Editors.GcIme
    Friend WithEvents gcr対象業者名FR As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf矢印 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcn対象業者コードTO As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents gcn対象業者コードFR As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents gcc対象業者 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcr対象業者名TO As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents cnt名称 As System.Windows.Forms.Panel
    Friend WithEvents grb正式名 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents grb略名 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents gcc食品名 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcc作成日付 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf日TO As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf日FR As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcn作成日TO As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents gcf作成日付範囲 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcn作成日FR As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents gcr作成月 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents gcr作成年 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents gcf月 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf年 As GrapeCity.Win.Buttons.GcLabel
End Class
