<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SKYHI020F0
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim NumberIntegerPartDisplayField1 As GrapeCity.Win.Editors.Fields.NumberIntegerPartDisplayField = New GrapeCity.Win.Editors.Fields.NumberIntegerPartDisplayField()
        Dim NumberSignDisplayField1 As GrapeCity.Win.Editors.Fields.NumberSignDisplayField = New GrapeCity.Win.Editors.Fields.NumberSignDisplayField()
        Dim NumberIntegerPartDisplayField2 As GrapeCity.Win.Editors.Fields.NumberIntegerPartDisplayField = New GrapeCity.Win.Editors.Fields.NumberIntegerPartDisplayField()
        Me.GcMouse1 = New GrapeCity.Win.Components.GcMouse(Me.components)
        Me.TitleContainerCtrl1 = New ItsV8Tools.TitleContainerCtrl()
        Me.GcShortcut1 = New GrapeCity.Win.Editors.GcShortcut(Me.components)
        Me.gcn作成日月 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcn作成日年 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcc文字 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcc漢字 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.gccひらがな = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.cntBody = New GrapeCity.Win.Containers.GcContainer()
        Me.cnt食品名表示 = New System.Windows.Forms.Panel()
        Me.gcc略名 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.gcc食品名 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.gcc発注用食品名 = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.gcc食品名表示 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcc購入先 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcc対象 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcc献立試案コード = New GrapeCity.Win.Buttons.GcLabel()
        Me.cnt購入先 = New System.Windows.Forms.Panel()
        Me.gcc印字する = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.gcc印字しない = New GrapeCity.Win.Buttons.GcRadioButton()
        Me.cnt文字 = New System.Windows.Forms.Panel()
        Me.gcf月 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf年 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcnスケジュールNo = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcf対象コード = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcn対象コード = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcc作成月 = New GrapeCity.Win.Buttons.GcLabel()
        Me.GcStylePlus1 = New GrapeCity.Win.Components.GcStylePlus()
        Me.gcb終了 = New GrapeCity.Win.Buttons.GcButton()
        Me.gcc操作案内 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcbEXCEL表 = New GrapeCity.Win.Buttons.GcButton()
        Me.cntButtons = New GrapeCity.Win.Containers.GcContainer()
        Me.gcb取消 = New GrapeCity.Win.Buttons.GcButton()
        Me.GcLabel2 = New GrapeCity.Win.Buttons.GcLabel()
        Me.GcLabel4 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf操作案内4 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf操作案内3 = New GrapeCity.Win.Buttons.GcLabel()
        Me.linライン1 = New GrapeCity.Win.Buttons.GcLabel()
        Me.linライン2 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf操作案内2 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf操作案内1 = New GrapeCity.Win.Buttons.GcLabel()
        CType(Me.gcn作成日月, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcn作成日年, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cntBody.SuspendLayout()
        Me.cnt食品名表示.SuspendLayout()
        Me.cnt購入先.SuspendLayout()
        Me.cnt文字.SuspendLayout()
        CType(Me.gcnスケジュールNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcn対象コード, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cntButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'GcMouse1
        '
        Me.GcMouse1.TargetForm = Me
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
        Me.TitleContainerCtrl1.Size = New System.Drawing.Size(574, 22)
        Me.TitleContainerCtrl1.TabIndex = 0
        Me.TitleContainerCtrl1.TabStop = False
        '
        'gcn作成日月
        '
        Me.gcn作成日月.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Cut
        Me.gcn作成日月.BackColor = System.Drawing.Color.White
        Me.gcn作成日月.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcn作成日月.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.gcn作成日月.DisabledBackColor = System.Drawing.Color.White
        Me.gcn作成日月.DisabledForeColor = System.Drawing.Color.Black
        NumberIntegerPartDisplayField1.GroupSizes = New Integer(0) {}
        NumberIntegerPartDisplayField1.MinDigits = 2
        Me.gcn作成日月.DisplayFields.AddRange(New GrapeCity.Win.Editors.Fields.NumberDisplayField() {NumberIntegerPartDisplayField1})
        Me.gcn作成日月.DropDown.AllowDrop = False
        Me.gcn作成日月.Fields.DecimalPart.MaxDigits = 0
        Me.gcn作成日月.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcn作成日月.Fields.IntegerPart.MaxDigits = 2
        Me.gcn作成日月.Fields.IntegerPart.MinDigits = 2
        Me.gcn作成日月.Fields.SignPrefix.NegativePattern = ""
        Me.gcn作成日月.ForeColor = System.Drawing.Color.Black
        Me.gcn作成日月.HighlightText = True
        Me.gcn作成日月.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcn作成日月.Location = New System.Drawing.Point(284, 13)
        Me.gcn作成日月.MaxValue = New Decimal(New Integer() {12, 0, 0, 0})
        Me.gcn作成日月.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.gcn作成日月.Name = "gcn作成日月"
        Me.gcn作成日月.NegativeColor = System.Drawing.Color.Black
        Me.GcShortcut1.SetShortcuts(Me.gcn作成日月, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.Subtract, System.Windows.Forms.Keys.OemMinus, CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Enter), System.Windows.Forms.Keys)}, New Object() {Me.gcn作成日月, Me.gcn作成日月, Me.gcn作成日月, Me.gcn作成日月}, New String() {"SetZero", "SwitchSign", "SwitchSign", "ApplyRecommendedValue"}))
        Me.gcn作成日月.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcn作成日月.Size = New System.Drawing.Size(26, 24)
        Me.gcn作成日月.Spin.AllowSpin = False
        Me.gcn作成日月.TabIndex = 3
        Me.gcn作成日月.Value = New Decimal(New Integer() {12, 0, 0, 0})
        Me.gcn作成日月.ValueSign = GrapeCity.Win.Editors.ValueSignControl.Positive
        '
        'gcn作成日年
        '
        Me.gcn作成日年.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Cut
        Me.gcn作成日年.BackColor = System.Drawing.Color.White
        Me.gcn作成日年.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcn作成日年.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.gcn作成日年.DisabledBackColor = System.Drawing.Color.White
        Me.gcn作成日年.DisabledForeColor = System.Drawing.Color.Black
        Me.gcn作成日年.DropDown.AllowDrop = False
        Me.gcn作成日年.Fields.DecimalPart.MaxDigits = 0
        Me.gcn作成日年.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcn作成日年.Fields.IntegerPart.MaxDigits = 4
        Me.gcn作成日年.ForeColor = System.Drawing.Color.Black
        Me.gcn作成日年.HighlightText = True
        Me.gcn作成日年.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcn作成日年.Location = New System.Drawing.Point(212, 13)
        Me.gcn作成日年.Name = "gcn作成日年"
        Me.gcn作成日年.NegativeColor = System.Drawing.Color.Black
        Me.GcShortcut1.SetShortcuts(Me.gcn作成日年, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.Subtract, System.Windows.Forms.Keys.OemMinus, CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Enter), System.Windows.Forms.Keys)}, New Object() {Me.gcn作成日年, Me.gcn作成日年, Me.gcn作成日年, Me.gcn作成日年}, New String() {"SetZero", "SwitchSign", "SwitchSign", "ApplyRecommendedValue"}))
        Me.gcn作成日年.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcn作成日年.Size = New System.Drawing.Size(42, 24)
        Me.gcn作成日年.Spin.AllowSpin = False
        Me.gcn作成日年.TabIndex = 1
        Me.gcn作成日年.Value = New Decimal(New Integer() {2018, 0, 0, 0})
        Me.gcn作成日年.ValueSign = GrapeCity.Win.Editors.ValueSignControl.Positive
        '
        'gcc文字
        '
        Me.gcc文字.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc文字.DisabledForeColor = System.Drawing.Color.White
        Me.gcc文字.ForeColor = System.Drawing.Color.White
        Me.gcc文字.Location = New System.Drawing.Point(8, 137)
        Me.gcc文字.Name = "gcc文字"
        Me.gcc文字.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc文字.Size = New System.Drawing.Size(205, 24)
        Me.gcc文字.TabIndex = 12
        Me.gcc文字.Text = "【食品・料理名の表示】"
        Me.gcc文字.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcc文字.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcc漢字
        '
        Me.gcc漢字.AutoSize = True
        Me.gcc漢字.Location = New System.Drawing.Point(6, 4)
        Me.gcc漢字.Name = "gcc漢字"
        Me.gcc漢字.Size = New System.Drawing.Size(62, 19)
        Me.gcc漢字.TabIndex = 0
        Me.gcc漢字.TabStop = True
        Me.gcc漢字.Text = "漢字"
        Me.gcc漢字.UseVisualStyleBackColor = True
        '
        'gccひらがな
        '
        Me.gccひらがな.AutoSize = True
        Me.gccひらがな.Location = New System.Drawing.Point(100, 4)
        Me.gccひらがな.Name = "gccひらがな"
        Me.gccひらがな.Size = New System.Drawing.Size(94, 19)
        Me.gccひらがな.TabIndex = 1
        Me.gccひらがな.TabStop = True
        Me.gccひらがな.Text = "ひらがな"
        Me.gccひらがな.UseVisualStyleBackColor = True
        '
        'cntBody
        '
        Me.cntBody.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cntBody.ApplyCaptionFormat = GrapeCity.Win.Containers.ApplyToChild.Yes
        Me.cntBody.CaptionFormat = New GrapeCity.Win.Containers.CaptionFormat(120, 0, System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer)), System.Drawing.Color.White, System.Drawing.Color.White, New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte)), GrapeCity.Win.Common.TextHAlign.Left, GrapeCity.Win.Common.TextVAlign.Center, GrapeCity.Win.Common.TextEffect.None, GrapeCity.Win.Containers.CaptionOrientation.Top, GrapeCity.Win.Common.TextWrapMode.None)
        Me.cntBody.Controls.Add(Me.cnt食品名表示)
        Me.cntBody.Controls.Add(Me.gcc食品名表示)
        Me.cntBody.Controls.Add(Me.gcc購入先)
        Me.cntBody.Controls.Add(Me.gcc対象)
        Me.cntBody.Controls.Add(Me.gcc献立試案コード)
        Me.cntBody.Controls.Add(Me.cnt購入先)
        Me.cntBody.Controls.Add(Me.cnt文字)
        Me.cntBody.Controls.Add(Me.gcn作成日月)
        Me.cntBody.Controls.Add(Me.gcn作成日年)
        Me.cntBody.Controls.Add(Me.gcf月)
        Me.cntBody.Controls.Add(Me.gcf年)
        Me.cntBody.Controls.Add(Me.gcnスケジュールNo)
        Me.cntBody.Controls.Add(Me.gcf対象コード)
        Me.cntBody.Controls.Add(Me.gcn対象コード)
        Me.cntBody.Controls.Add(Me.gcc作成月)
        Me.cntBody.Controls.Add(Me.gcc文字)
        Me.cntBody.Location = New System.Drawing.Point(6, 30)
        Me.cntBody.Name = "cntBody"
        Me.cntBody.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.cntBody.Size = New System.Drawing.Size(561, 201)
        Me.cntBody.TabIndex = 1
        '
        'cnt食品名表示
        '
        Me.cnt食品名表示.Controls.Add(Me.gcc略名)
        Me.cnt食品名表示.Controls.Add(Me.gcc食品名)
        Me.cnt食品名表示.Controls.Add(Me.gcc発注用食品名)
        Me.cnt食品名表示.Location = New System.Drawing.Point(213, 169)
        Me.cnt食品名表示.Name = "cnt食品名表示"
        Me.cnt食品名表示.Size = New System.Drawing.Size(336, 25)
        Me.cnt食品名表示.TabIndex = 15
        '
        'gcc略名
        '
        Me.gcc略名.AutoSize = True
        Me.gcc略名.Location = New System.Drawing.Point(6, 4)
        Me.gcc略名.Name = "gcc略名"
        Me.gcc略名.Size = New System.Drawing.Size(62, 19)
        Me.gcc略名.TabIndex = 0
        Me.gcc略名.TabStop = True
        Me.gcc略名.Text = "略名"
        Me.gcc略名.UseVisualStyleBackColor = True
        '
        'gcc食品名
        '
        Me.gcc食品名.AutoSize = True
        Me.gcc食品名.Location = New System.Drawing.Point(100, 4)
        Me.gcc食品名.Name = "gcc食品名"
        Me.gcc食品名.Size = New System.Drawing.Size(78, 19)
        Me.gcc食品名.TabIndex = 1
        Me.gcc食品名.TabStop = True
        Me.gcc食品名.Text = "食品名"
        Me.gcc食品名.UseVisualStyleBackColor = True
        '
        'gcc発注用食品名
        '
        Me.gcc発注用食品名.AutoSize = True
        Me.gcc発注用食品名.Location = New System.Drawing.Point(208, 4)
        Me.gcc発注用食品名.Name = "gcc発注用食品名"
        Me.gcc発注用食品名.Size = New System.Drawing.Size(126, 19)
        Me.gcc発注用食品名.TabIndex = 2
        Me.gcc発注用食品名.TabStop = True
        Me.gcc発注用食品名.Text = "発注用食品名"
        Me.gcc発注用食品名.UseVisualStyleBackColor = True
        '
        'gcc食品名表示
        '
        Me.gcc食品名表示.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc食品名表示.DisabledForeColor = System.Drawing.Color.White
        Me.gcc食品名表示.ForeColor = System.Drawing.Color.White
        Me.gcc食品名表示.Location = New System.Drawing.Point(8, 169)
        Me.gcc食品名表示.Name = "gcc食品名表示"
        Me.gcc食品名表示.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc食品名表示.Size = New System.Drawing.Size(205, 24)
        Me.gcc食品名表示.TabIndex = 14
        Me.gcc食品名表示.Text = "【食品名の表示】"
        Me.gcc食品名表示.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcc食品名表示.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcc購入先
        '
        Me.gcc購入先.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc購入先.DisabledForeColor = System.Drawing.Color.White
        Me.gcc購入先.ForeColor = System.Drawing.Color.White
        Me.gcc購入先.Location = New System.Drawing.Point(8, 106)
        Me.gcc購入先.Name = "gcc購入先"
        Me.gcc購入先.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc購入先.Size = New System.Drawing.Size(205, 24)
        Me.gcc購入先.TabIndex = 10
        Me.gcc購入先.Text = "【購入先】"
        Me.gcc購入先.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcc購入先.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcc対象
        '
        Me.gcc対象.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc対象.DisabledForeColor = System.Drawing.Color.White
        Me.gcc対象.ForeColor = System.Drawing.Color.White
        Me.gcc対象.Location = New System.Drawing.Point(7, 75)
        Me.gcc対象.Name = "gcc対象"
        Me.gcc対象.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc対象.Size = New System.Drawing.Size(205, 24)
        Me.gcc対象.TabIndex = 7
        Me.gcc対象.Text = "【対象】"
        Me.gcc対象.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcc対象.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcc献立試案コード
        '
        Me.gcc献立試案コード.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc献立試案コード.DisabledForeColor = System.Drawing.Color.White
        Me.gcc献立試案コード.ForeColor = System.Drawing.Color.White
        Me.gcc献立試案コード.Location = New System.Drawing.Point(7, 44)
        Me.gcc献立試案コード.Name = "gcc献立試案コード"
        Me.gcc献立試案コード.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc献立試案コード.Size = New System.Drawing.Size(205, 24)
        Me.gcc献立試案コード.TabIndex = 5
        Me.gcc献立試案コード.Text = "【献立試案コード】"
        Me.gcc献立試案コード.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcc献立試案コード.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'cnt購入先
        '
        Me.cnt購入先.Controls.Add(Me.gcc印字する)
        Me.cnt購入先.Controls.Add(Me.gcc印字しない)
        Me.cnt購入先.Location = New System.Drawing.Point(213, 105)
        Me.cnt購入先.Name = "cnt購入先"
        Me.cnt購入先.Size = New System.Drawing.Size(272, 25)
        Me.cnt購入先.TabIndex = 11
        '
        'gcc印字する
        '
        Me.gcc印字する.AutoSize = True
        Me.gcc印字する.Location = New System.Drawing.Point(6, 3)
        Me.gcc印字する.Name = "gcc印字する"
        Me.gcc印字する.Size = New System.Drawing.Size(94, 19)
        Me.gcc印字する.TabIndex = 0
        Me.gcc印字する.TabStop = True
        Me.gcc印字する.Text = "印字する"
        Me.gcc印字する.UseVisualStyleBackColor = True
        '
        'gcc印字しない
        '
        Me.gcc印字しない.AutoSize = True
        Me.gcc印字しない.Location = New System.Drawing.Point(100, 3)
        Me.gcc印字しない.Name = "gcc印字しない"
        Me.gcc印字しない.Size = New System.Drawing.Size(110, 19)
        Me.gcc印字しない.TabIndex = 1
        Me.gcc印字しない.TabStop = True
        Me.gcc印字しない.Text = "印字しない"
        Me.gcc印字しない.UseVisualStyleBackColor = True
        '
        'cnt文字
        '
        Me.cnt文字.Controls.Add(Me.gcc漢字)
        Me.cnt文字.Controls.Add(Me.gccひらがな)
        Me.cnt文字.Location = New System.Drawing.Point(213, 137)
        Me.cnt文字.Name = "cnt文字"
        Me.cnt文字.Size = New System.Drawing.Size(273, 25)
        Me.cnt文字.TabIndex = 13
        '
        'gcf月
        '
        Me.gcf月.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf月.Location = New System.Drawing.Point(310, 13)
        Me.gcf月.Name = "gcf月"
        Me.gcf月.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf月.Size = New System.Drawing.Size(26, 24)
        Me.gcf月.TabIndex = 4
        Me.gcf月.Text = "月"
        Me.gcf月.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcf月.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcf年
        '
        Me.gcf年.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf年.Location = New System.Drawing.Point(254, 13)
        Me.gcf年.Name = "gcf年"
        Me.gcf年.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf年.Size = New System.Drawing.Size(23, 24)
        Me.gcf年.TabIndex = 2
        Me.gcf年.Text = "年"
        Me.gcf年.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcf年.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcnスケジュールNo
        '
        Me.gcnスケジュールNo.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Cut
        Me.gcnスケジュールNo.BackColor = System.Drawing.Color.White
        Me.gcnスケジュールNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcnスケジュールNo.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.gcnスケジュールNo.DisabledBackColor = System.Drawing.Color.White
        Me.gcnスケジュールNo.DisabledForeColor = System.Drawing.Color.Black
        NumberIntegerPartDisplayField2.GroupSizes = New Integer(0) {}
        NumberIntegerPartDisplayField2.MinDigits = 0
        Me.gcnスケジュールNo.DisplayFields.AddRange(New GrapeCity.Win.Editors.Fields.NumberDisplayField() {NumberSignDisplayField1, NumberIntegerPartDisplayField2})
        Me.gcnスケジュールNo.DropDown.AllowDrop = False
        Me.gcnスケジュールNo.Fields.DecimalPart.MaxDigits = 0
        Me.gcnスケジュールNo.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcnスケジュールNo.Fields.IntegerPart.MaxDigits = 7
        Me.gcnスケジュールNo.ForeColor = System.Drawing.Color.Black
        Me.gcnスケジュールNo.HighlightText = True
        Me.gcnスケジュールNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcnスケジュールNo.Location = New System.Drawing.Point(212, 44)
        Me.gcnスケジュールNo.Name = "gcnスケジュールNo"
        Me.gcnスケジュールNo.NegativeColor = System.Drawing.Color.Black
        Me.gcnスケジュールNo.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcnスケジュールNo.Size = New System.Drawing.Size(81, 24)
        Me.gcnスケジュールNo.Spin.AllowSpin = False
        Me.gcnスケジュールNo.TabIndex = 6
        Me.gcnスケジュールNo.Value = New Decimal(New Integer() {1234567, 0, 0, 0})
        Me.gcnスケジュールNo.ValueSign = GrapeCity.Win.Editors.ValueSignControl.Positive
        '
        'gcf対象コード
        '
        Me.gcf対象コード.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf対象コード.Location = New System.Drawing.Point(257, 75)
        Me.gcf対象コード.Name = "gcf対象コード"
        Me.gcf対象コード.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf対象コード.Size = New System.Drawing.Size(256, 24)
        Me.gcf対象コード.TabIndex = 9
        Me.gcf対象コード.Text = "1幼児 2児童 3生徒 4成人"
        Me.gcf対象コード.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcf対象コード.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcn対象コード
        '
        Me.gcn対象コード.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Cut
        Me.gcn対象コード.BackColor = System.Drawing.Color.White
        Me.gcn対象コード.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcn対象コード.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.gcn対象コード.DisabledBackColor = System.Drawing.Color.White
        Me.gcn対象コード.DisabledForeColor = System.Drawing.Color.Black
        Me.gcn対象コード.DropDown.AllowDrop = False
        Me.gcn対象コード.Fields.DecimalPart.MaxDigits = 0
        Me.gcn対象コード.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcn対象コード.Fields.IntegerPart.MaxDigits = 1
        Me.gcn対象コード.Fields.IntegerPart.MinDigits = 1
        Me.gcn対象コード.ForeColor = System.Drawing.Color.Black
        Me.gcn対象コード.HighlightText = True
        Me.gcn対象コード.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcn対象コード.Location = New System.Drawing.Point(212, 75)
        Me.gcn対象コード.MaxValue = New Decimal(New Integer() {4, 0, 0, 0})
        Me.gcn対象コード.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.gcn対象コード.Name = "gcn対象コード"
        Me.gcn対象コード.NegativeColor = System.Drawing.Color.Black
        Me.gcn対象コード.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcn対象コード.Size = New System.Drawing.Size(30, 24)
        Me.gcn対象コード.Spin.AllowSpin = False
        Me.gcn対象コード.TabIndex = 8
        Me.gcn対象コード.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.gcn対象コード.ValueSign = GrapeCity.Win.Editors.ValueSignControl.Positive
        '
        'gcc作成月
        '
        Me.gcc作成月.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc作成月.DisabledForeColor = System.Drawing.Color.White
        Me.gcc作成月.ForeColor = System.Drawing.Color.White
        Me.gcc作成月.Location = New System.Drawing.Point(7, 13)
        Me.gcc作成月.Name = "gcc作成月"
        Me.gcc作成月.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc作成月.Size = New System.Drawing.Size(205, 24)
        Me.gcc作成月.TabIndex = 0
        Me.gcc作成月.Text = "【作成月】"
        Me.gcc作成月.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcc作成月.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcb終了
        '
        Me.gcb終了.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcb終了.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gcb終了.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gcb終了.Location = New System.Drawing.Point(408, 117)
        Me.gcb終了.Name = "gcb終了"
        Me.gcb終了.PreventMultipleClick = True
        Me.gcb終了.Size = New System.Drawing.Size(121, 27)
        Me.gcb終了.TabIndex = 2
        Me.gcb終了.Text = "終了(F10)"
        Me.gcb終了.UseVisualStyleBackColor = False
        '
        'gcc操作案内
        '
        Me.gcc操作案内.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc操作案内.DisabledForeColor = System.Drawing.Color.White
        Me.gcc操作案内.ForeColor = System.Drawing.Color.White
        Me.gcc操作案内.Location = New System.Drawing.Point(6, 6)
        Me.gcc操作案内.Name = "gcc操作案内"
        Me.gcc操作案内.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc操作案内.Size = New System.Drawing.Size(101, 24)
        Me.gcc操作案内.TabIndex = 0
        Me.gcc操作案内.Text = "【操作案内】"
        Me.gcc操作案内.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcc操作案内.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcbEXCEL表
        '
        Me.gcbEXCEL表.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcbEXCEL表.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gcbEXCEL表.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gcbEXCEL表.Location = New System.Drawing.Point(126, 117)
        Me.gcbEXCEL表.Name = "gcbEXCEL表"
        Me.gcbEXCEL表.PreventMultipleClick = True
        Me.gcbEXCEL表.Size = New System.Drawing.Size(121, 27)
        Me.gcbEXCEL表.TabIndex = 0
        Me.gcbEXCEL表.Text = "Excel(F3)"
        Me.gcbEXCEL表.UseVisualStyleBackColor = False
        '
        'cntButtons
        '
        Me.cntButtons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cntButtons.ApplyCaptionFormat = GrapeCity.Win.Containers.ApplyToChild.Yes
        Me.cntButtons.CaptionFormat = New GrapeCity.Win.Containers.CaptionFormat(120, 0, System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer)), System.Drawing.Color.White, System.Drawing.Color.White, New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte)), GrapeCity.Win.Common.TextHAlign.Left, GrapeCity.Win.Common.TextVAlign.Center, GrapeCity.Win.Common.TextEffect.None, GrapeCity.Win.Containers.CaptionOrientation.Top, GrapeCity.Win.Common.TextWrapMode.None)
        Me.cntButtons.Controls.Add(Me.gcb取消)
        Me.cntButtons.Controls.Add(Me.GcLabel2)
        Me.cntButtons.Controls.Add(Me.GcLabel4)
        Me.cntButtons.Controls.Add(Me.gcf操作案内4)
        Me.cntButtons.Controls.Add(Me.gcf操作案内3)
        Me.cntButtons.Controls.Add(Me.linライン1)
        Me.cntButtons.Controls.Add(Me.linライン2)
        Me.cntButtons.Controls.Add(Me.gcf操作案内2)
        Me.cntButtons.Controls.Add(Me.gcf操作案内1)
        Me.cntButtons.Controls.Add(Me.gcbEXCEL表)
        Me.cntButtons.Controls.Add(Me.gcc操作案内)
        Me.cntButtons.Controls.Add(Me.gcb終了)
        Me.cntButtons.Location = New System.Drawing.Point(6, 238)
        Me.cntButtons.Name = "cntButtons"
        Me.cntButtons.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.cntButtons.Size = New System.Drawing.Size(561, 160)
        Me.cntButtons.TabIndex = 2
        '
        'gcb取消
        '
        Me.gcb取消.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcb取消.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gcb取消.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gcb取消.Location = New System.Drawing.Point(267, 117)
        Me.gcb取消.Name = "gcb取消"
        Me.gcb取消.PreventMultipleClick = True
        Me.gcb取消.Size = New System.Drawing.Size(121, 27)
        Me.gcb取消.TabIndex = 1
        Me.gcb取消.Text = "取消(F9)"
        Me.gcb取消.UseVisualStyleBackColor = False
        '
        'GcLabel2
        '
        Me.GcLabel2.BackColor = System.Drawing.Color.Black
        Me.GcLabel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GcLabel2.DisabledForeColor = System.Drawing.Color.Black
        Me.GcLabel2.Location = New System.Drawing.Point(114, 81)
        Me.GcLabel2.Name = "GcLabel2"
        Me.GcLabel2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.GcLabel2.Size = New System.Drawing.Size(396, 1)
        Me.GcLabel2.TabIndex = 4
        Me.GcLabel2.Text = "～"
        Me.GcLabel2.TextHAlign = GrapeCity.Win.Common.TextHAlign.Right
        Me.GcLabel2.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'GcLabel4
        '
        Me.GcLabel4.BackColor = System.Drawing.Color.Black
        Me.GcLabel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GcLabel4.DisabledForeColor = System.Drawing.Color.Black
        Me.GcLabel4.Location = New System.Drawing.Point(114, 105)
        Me.GcLabel4.Name = "GcLabel4"
        Me.GcLabel4.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.GcLabel4.Size = New System.Drawing.Size(396, 1)
        Me.GcLabel4.TabIndex = 5
        Me.GcLabel4.Text = "～"
        Me.GcLabel4.TextHAlign = GrapeCity.Win.Common.TextHAlign.Right
        Me.GcLabel4.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcf操作案内4
        '
        Me.gcf操作案内4.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf操作案内4.Location = New System.Drawing.Point(114, 82)
        Me.gcf操作案内4.Name = "gcf操作案内4"
        Me.gcf操作案内4.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf操作案内4.Size = New System.Drawing.Size(396, 24)
        Me.gcf操作案内4.TabIndex = 30
        Me.gcf操作案内4.Text = "xxxx-xxxx1xxxx-xxxx2xxxx-xxxx3xxxx-xxxx4xxxx-xxxx5xxxx-xxxx6xxxx-xxxx7xxxx-xxxx8" & _
    "xxxx-xxxx9xxxx-xxxx0"
        Me.gcf操作案内4.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcf操作案内4.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcf操作案内3
        '
        Me.gcf操作案内3.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf操作案内3.Location = New System.Drawing.Point(114, 58)
        Me.gcf操作案内3.Name = "gcf操作案内3"
        Me.gcf操作案内3.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf操作案内3.Size = New System.Drawing.Size(396, 24)
        Me.gcf操作案内3.TabIndex = 3
        Me.gcf操作案内3.Text = "xxxx-xxxx1xxxx-xxxx2xxxx-xxxx3xxxx-xxxx4xxxx-xxxx5xxxx-xxxx6xxxx-xxxx7xxxx-xxxx8" & _
    "xxxx-xxxx9xxxx-xxxx0"
        Me.gcf操作案内3.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcf操作案内3.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'linライン1
        '
        Me.linライン1.BackColor = System.Drawing.Color.Black
        Me.linライン1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.linライン1.DisabledForeColor = System.Drawing.Color.Black
        Me.linライン1.Location = New System.Drawing.Point(114, 31)
        Me.linライン1.Name = "linライン1"
        Me.linライン1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.linライン1.Size = New System.Drawing.Size(396, 1)
        Me.linライン1.TabIndex = 2
        Me.linライン1.Text = "～"
        Me.linライン1.TextHAlign = GrapeCity.Win.Common.TextHAlign.Right
        Me.linライン1.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'linライン2
        '
        Me.linライン2.BackColor = System.Drawing.Color.Black
        Me.linライン2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.linライン2.DisabledForeColor = System.Drawing.Color.Black
        Me.linライン2.Location = New System.Drawing.Point(114, 55)
        Me.linライン2.Name = "linライン2"
        Me.linライン2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.linライン2.Size = New System.Drawing.Size(396, 1)
        Me.linライン2.TabIndex = 28
        Me.linライン2.Text = "～"
        Me.linライン2.TextHAlign = GrapeCity.Win.Common.TextHAlign.Right
        Me.linライン2.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcf操作案内2
        '
        Me.gcf操作案内2.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf操作案内2.Location = New System.Drawing.Point(114, 32)
        Me.gcf操作案内2.Name = "gcf操作案内2"
        Me.gcf操作案内2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf操作案内2.Size = New System.Drawing.Size(396, 24)
        Me.gcf操作案内2.TabIndex = 2
        Me.gcf操作案内2.Text = "xxxx-xxxx1xxxx-xxxx2xxxx-xxxx3xxxx-xxxx4xxxx-xxxx5xxxx-xxxx6xxxx-xxxx7xxxx-xxxx8" & _
    "xxxx-xxxx9xxxx-xxxx0"
        Me.gcf操作案内2.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcf操作案内2.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'gcf操作案内1
        '
        Me.gcf操作案内1.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf操作案内1.Location = New System.Drawing.Point(114, 8)
        Me.gcf操作案内1.Name = "gcf操作案内1"
        Me.gcf操作案内1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf操作案内1.Size = New System.Drawing.Size(396, 24)
        Me.gcf操作案内1.TabIndex = 1
        Me.gcf操作案内1.Text = "xxxx-xxxx1xxxx-xxxx2xxxx-xxxx3xxxx-xxxx4xxxx-xxxx5xxxx-xxxx6xxxx-xxxx7xxxx-xxxx8" & _
    "xxxx-xxxx9xxxx-xxxx0"
        Me.gcf操作案内1.TextHAlign = GrapeCity.Win.Common.TextHAlign.Left
        Me.gcf操作案内1.TextVAlign = GrapeCity.Win.Common.TextVAlign.Center
        '
        'SKYHI020F0
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(574, 402)
        Me.Controls.Add(Me.TitleContainerCtrl1)
        Me.Controls.Add(Me.cntButtons)
        Me.Controls.Add(Me.cntBody)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Name = "SKYHI020F0"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "帳票範囲指定"
        CType(Me.gcn作成日月, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcn作成日年, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cntBody.ResumeLayout(False)
        Me.cnt食品名表示.ResumeLayout(False)
        Me.cnt食品名表示.PerformLayout()
        Me.cnt購入先.ResumeLayout(False)
        Me.cnt購入先.PerformLayout()
        Me.cnt文字.ResumeLayout(False)
        Me.cnt文字.PerformLayout()
        CType(Me.gcnスケジュールNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcn対象コード, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cntButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GcMouse1 As GrapeCity.Win.Components.GcMouse
    Friend WithEvents TitleContainerCtrl1 As ItsV8Tools.TitleContainerCtrl
    Friend WithEvents cntBody As GrapeCity.Win.Containers.GcContainer
    Friend WithEvents gccひらがな As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents gcc漢字 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents gcc文字 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents GcShortcut1 As GrapeCity.Win.Editors.GcShortcut
    Friend WithEvents GcStylePlus1 As GrapeCity.Win.Components.GcStylePlus
    Friend WithEvents cntButtons As GrapeCity.Win.Containers.GcContainer
    Friend WithEvents linライン1 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents linライン2 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf操作案内2 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf操作案内1 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcbEXCEL表 As GrapeCity.Win.Buttons.GcButton
    Friend WithEvents gcc操作案内 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcb終了 As GrapeCity.Win.Buttons.GcButton
    Friend WithEvents gcf対象コード As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcn対象コード As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents gcc作成月 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcn作成日月 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents gcn作成日年 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents gcf月 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf年 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcnスケジュールNo As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents gcc印字しない As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents gcc印字する As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents cnt購入先 As System.Windows.Forms.Panel
    Friend WithEvents cnt文字 As System.Windows.Forms.Panel
    Friend WithEvents gcc対象 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcc献立試案コード As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcc購入先 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents GcLabel2 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents GcLabel4 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf操作案内4 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcf操作案内3 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents cnt食品名表示 As System.Windows.Forms.Panel
    Friend WithEvents gcc略名 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents gcc食品名 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents gcc発注用食品名 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents gcc食品名表示 As GrapeCity.Win.Buttons.GcLabel
    Friend WithEvents gcb取消 As GrapeCity.Win.Buttons.GcButton

End Class
