Partial Class SKYM170F0
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim NumberIntegerPartDisplayField1 As GrapeCity.Win.Editors.Fields.NumberIntegerPartDisplayField = New GrapeCity.Win.Editors.Fields.NumberIntegerPartDisplayField()
        Dim NumberSignDisplayField1 As GrapeCity.Win.Editors.Fields.NumberSignDisplayField = New GrapeCity.Win.Editors.Fields.NumberSignDisplayField()
        Dim NumberIntegerPartDisplayField2 As GrapeCity.Win.Editors.Fields.NumberIntegerPartDisplayField = New GrapeCity.Win.Editors.Fields.NumberIntegerPartDisplayField()
        Dim NumberSignDisplayField2 As GrapeCity.Win.Editors.Fields.NumberSignDisplayField = New GrapeCity.Win.Editors.Fields.NumberSignDisplayField()
        Dim NumberIntegerPartDisplayField3 As GrapeCity.Win.Editors.Fields.NumberIntegerPartDisplayField = New GrapeCity.Win.Editors.Fields.NumberIntegerPartDisplayField()
        Dim NumberSignDisplayField3 As GrapeCity.Win.Editors.Fields.NumberSignDisplayField = New GrapeCity.Win.Editors.Fields.NumberSignDisplayField()
        Dim NumberIntegerPartDisplayField4 As GrapeCity.Win.Editors.Fields.NumberIntegerPartDisplayField = New GrapeCity.Win.Editors.Fields.NumberIntegerPartDisplayField()
        Dim NumberSignDisplayField4 As GrapeCity.Win.Editors.Fields.NumberSignDisplayField = New GrapeCity.Win.Editors.Fields.NumberSignDisplayField()
        Dim NumberIntegerPartDisplayField5 As GrapeCity.Win.Editors.Fields.NumberIntegerPartDisplayField = New GrapeCity.Win.Editors.Fields.NumberIntegerPartDisplayField()
        Dim NumberSignDisplayField5 As GrapeCity.Win.Editors.Fields.NumberSignDisplayField = New GrapeCity.Win.Editors.Fields.NumberSignDisplayField()
        Dim NumberIntegerPartDisplayField6 As GrapeCity.Win.Editors.Fields.NumberIntegerPartDisplayField = New GrapeCity.Win.Editors.Fields.NumberIntegerPartDisplayField()
        Dim NumberSignDisplayField6 As GrapeCity.Win.Editors.Fields.NumberSignDisplayField = New GrapeCity.Win.Editors.Fields.NumberSignDisplayField()
        Dim NumberIntegerPartDisplayField7 As GrapeCity.Win.Editors.Fields.NumberIntegerPartDisplayField = New GrapeCity.Win.Editors.Fields.NumberIntegerPartDisplayField()
        Me.GcMouse1 = New GrapeCity.Win.Components.GcMouse(Me.components)
        Me.TitleContainerCtrl1 = New ItsV8Tools.TitleContainerCtrl()
        Me.GcShortcut1 = New GrapeCity.Win.Editors.GcShortcut(Me.components)
        Me.gcn摘要日月 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcn摘要日年 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcn印刷範囲日TO = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcn印刷範囲日FR = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gct印刷学校名 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.gct印刷ｾﾝﾀｰ名 = New GrapeCity.Win.Editors.GcTextBox(Me.components)
        Me.cntBody1 = New GrapeCity.Win.Containers.GcContainer()
        Me.GcLabel6 = New GrapeCity.Win.Buttons.GcLabel()
        Me.GcLabel5 = New GrapeCity.Win.Buttons.GcLabel()
        Me.GcLabel4 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcc印刷学校 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcn学校コード = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.GcLabel2 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcn連番TO = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcn連番FR = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcf文字8 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf文字7 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcc印刷ｾﾝﾀｰ名 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcc印刷学校名 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcc連番 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcc印刷範囲 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcc摘要範囲 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf文字2 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf文字1 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcnスケジュールNo = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.gcc試案コード = New GrapeCity.Win.Buttons.GcLabel()
        Me.GcStylePlus1 = New GrapeCity.Win.Components.GcStylePlus()
        Me.gcb終了 = New GrapeCity.Win.Buttons.GcButton()
        Me.gcb取消 = New GrapeCity.Win.Buttons.GcButton()
        Me.gcc操作案内 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcbEXCEL表 = New GrapeCity.Win.Buttons.GcButton()
        Me.cntButtons = New GrapeCity.Win.Containers.GcContainer()
        Me.gcb印刷 = New GrapeCity.Win.Buttons.GcButton()
        Me.gcbプレビュー = New GrapeCity.Win.Buttons.GcButton()
        Me.linライン1 = New GrapeCity.Win.Buttons.GcLabel()
        Me.linライン2 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf操作案内2 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf操作案内1 = New GrapeCity.Win.Buttons.GcLabel()
        Me.cntHead = New GrapeCity.Win.Containers.GcContainer()
        Me.gcf文字 = New GrapeCity.Win.Buttons.GcLabel()
        Me.GcLabel1 = New GrapeCity.Win.Buttons.GcLabel()
        Me.GcLabel3 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf処理内容2 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcf処理内容1 = New GrapeCity.Win.Buttons.GcLabel()
        Me.gcc処理内容 = New GrapeCity.Win.Buttons.GcLabel()
        CType(Me.gcn摘要日月, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcn摘要日年, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcn印刷範囲日TO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcn印刷範囲日FR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gct印刷学校名, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gct印刷ｾﾝﾀｰ名, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cntBody1.SuspendLayout()
        CType(Me.gcn学校コード, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcn連番TO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcn連番FR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcnスケジュールNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cntButtons.SuspendLayout()
        Me.cntHead.SuspendLayout()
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
        Me.TitleContainerCtrl1.Size = New System.Drawing.Size(519, 22)
        Me.TitleContainerCtrl1.TabIndex = 0
        Me.TitleContainerCtrl1.TabStop = False
        '
        'gcn摘要日月
        '
        Me.gcn摘要日月.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Disable
        Me.gcn摘要日月.BackColor = System.Drawing.Color.White
        Me.gcn摘要日月.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcn摘要日月.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.gcn摘要日月.DisabledBackColor = System.Drawing.Color.White
        Me.gcn摘要日月.DisabledForeColor = System.Drawing.Color.Black
        NumberIntegerPartDisplayField1.GroupSizes = New Integer(0) {}
        NumberIntegerPartDisplayField1.MinDigits = 2
        Me.gcn摘要日月.DisplayFields.AddRange(New GrapeCity.Win.Editors.Fields.NumberDisplayField() {NumberIntegerPartDisplayField1})
        Me.gcn摘要日月.DropDown.AllowDrop = False
        Me.gcn摘要日月.Enabled = False
        Me.gcn摘要日月.Fields.DecimalPart.MaxDigits = 0
        Me.gcn摘要日月.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcn摘要日月.Fields.IntegerPart.MaxDigits = 2
        Me.gcn摘要日月.Fields.IntegerPart.MinDigits = 2
        Me.gcn摘要日月.Fields.SignPrefix.NegativePattern = ""
        Me.gcn摘要日月.ForeColor = System.Drawing.Color.Black
        Me.gcn摘要日月.HighlightText = True
        Me.gcn摘要日月.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcn摘要日月.Location = New System.Drawing.Point(199, 34)
        Me.gcn摘要日月.MaxValue = New Decimal(New Integer() {12, 0, 0, 0})
        Me.gcn摘要日月.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.gcn摘要日月.Name = "gcn摘要日月"
        Me.gcn摘要日月.NegativeColor = System.Drawing.Color.Black
        Me.gcn摘要日月.ReadOnly = True
        Me.GcShortcut1.SetShortcuts(Me.gcn摘要日月, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.Subtract, System.Windows.Forms.Keys.OemMinus, CType((((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.MButton) _
                    Or System.Windows.Forms.Keys.Back) _
                    Or System.Windows.Forms.Keys.LButton), System.Windows.Forms.Keys)}, New Object() {Me.gcn摘要日月, Me.gcn摘要日月, Me.gcn摘要日月, Me.gcn摘要日月}, New String() {"SetZero", "SwitchSign", "SwitchSign", "ApplyRecommendedValue"}))
        Me.gcn摘要日月.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcn摘要日月.Size = New System.Drawing.Size(30, 24)
        Me.gcn摘要日月.Spin.AllowSpin = False
        Me.gcn摘要日月.TabIndex = 5
        Me.gcn摘要日月.Value = New Decimal(New Integer() {12, 0, 0, 0})
        Me.gcn摘要日月.ValueSign = GrapeCity.Win.Editors.ValueSignControl.Unsigned
        '
        'gcn摘要日年
        '
        Me.gcn摘要日年.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Disable
        Me.gcn摘要日年.BackColor = System.Drawing.Color.White
        Me.gcn摘要日年.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcn摘要日年.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.gcn摘要日年.DisabledBackColor = System.Drawing.Color.White
        Me.gcn摘要日年.DisabledForeColor = System.Drawing.Color.Black
        Me.gcn摘要日年.DropDown.AllowDrop = False
        Me.gcn摘要日年.Enabled = False
        Me.gcn摘要日年.Fields.DecimalPart.MaxDigits = 0
        Me.gcn摘要日年.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcn摘要日年.Fields.IntegerPart.MaxDigits = 4
        Me.gcn摘要日年.ForeColor = System.Drawing.Color.Black
        Me.gcn摘要日年.HighlightText = True
        Me.gcn摘要日年.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcn摘要日年.Location = New System.Drawing.Point(121, 34)
        Me.gcn摘要日年.Name = "gcn摘要日年"
        Me.gcn摘要日年.NegativeColor = System.Drawing.Color.Black
        Me.gcn摘要日年.ReadOnly = True
        Me.GcShortcut1.SetShortcuts(Me.gcn摘要日年, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.Subtract, System.Windows.Forms.Keys.OemMinus, CType((((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.MButton) _
                    Or System.Windows.Forms.Keys.Back) _
                    Or System.Windows.Forms.Keys.LButton), System.Windows.Forms.Keys)}, New Object() {Me.gcn摘要日年, Me.gcn摘要日年, Me.gcn摘要日年, Me.gcn摘要日年}, New String() {"SetZero", "SwitchSign", "SwitchSign", "ApplyRecommendedValue"}))
        Me.gcn摘要日年.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcn摘要日年.Size = New System.Drawing.Size(42, 24)
        Me.gcn摘要日年.Spin.AllowSpin = False
        Me.gcn摘要日年.TabIndex = 3
        Me.gcn摘要日年.Value = New Decimal(New Integer() {2018, 0, 0, 0})
        Me.gcn摘要日年.ValueSign = GrapeCity.Win.Editors.ValueSignControl.Unsigned
        '
        'gcn印刷範囲日TO
        '
        Me.gcn印刷範囲日TO.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Disable
        Me.gcn印刷範囲日TO.BackColor = System.Drawing.Color.White
        Me.gcn印刷範囲日TO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcn印刷範囲日TO.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.gcn印刷範囲日TO.DisabledBackColor = System.Drawing.Color.White
        Me.gcn印刷範囲日TO.DisabledForeColor = System.Drawing.Color.Black
        NumberIntegerPartDisplayField2.GroupSizes = New Integer(0) {}
        NumberIntegerPartDisplayField2.MinDigits = 0
        Me.gcn印刷範囲日TO.DisplayFields.AddRange(New GrapeCity.Win.Editors.Fields.NumberDisplayField() {NumberSignDisplayField1, NumberIntegerPartDisplayField2})
        Me.gcn印刷範囲日TO.DropDown.AllowDrop = False
        Me.gcn印刷範囲日TO.Fields.DecimalPart.MaxDigits = 0
        Me.gcn印刷範囲日TO.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcn印刷範囲日TO.Fields.IntegerPart.MaxDigits = 9
        Me.gcn印刷範囲日TO.ForeColor = System.Drawing.Color.Black
        Me.gcn印刷範囲日TO.HighlightText = True
        Me.gcn印刷範囲日TO.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcn印刷範囲日TO.Location = New System.Drawing.Point(199, 61)
        Me.gcn印刷範囲日TO.MaxValue = New Decimal(New Integer() {31, 0, 0, 0})
        Me.gcn印刷範囲日TO.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.gcn印刷範囲日TO.Name = "gcn印刷範囲日TO"
        Me.gcn印刷範囲日TO.NegativeColor = System.Drawing.Color.Black
        Me.GcShortcut1.SetShortcuts(Me.gcn印刷範囲日TO, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.Subtract, System.Windows.Forms.Keys.OemMinus, CType((((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.MButton) _
                    Or System.Windows.Forms.Keys.Back) _
                    Or System.Windows.Forms.Keys.LButton), System.Windows.Forms.Keys)}, New Object() {Me.gcn印刷範囲日TO, Me.gcn印刷範囲日TO, Me.gcn印刷範囲日TO, Me.gcn印刷範囲日TO}, New String() {"SetZero", "SwitchSign", "SwitchSign", "ApplyRecommendedValue"}))
        Me.gcn印刷範囲日TO.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcn印刷範囲日TO.Size = New System.Drawing.Size(30, 24)
        Me.gcn印刷範囲日TO.Spin.AllowSpin = False
        Me.gcn印刷範囲日TO.TabIndex = 18
        Me.gcn印刷範囲日TO.Value = New Decimal(New Integer() {30, 0, 0, 0})
        Me.gcn印刷範囲日TO.ValueSign = GrapeCity.Win.Editors.ValueSignControl.Unsigned
        '
        'gcn印刷範囲日FR
        '
        Me.gcn印刷範囲日FR.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Disable
        Me.gcn印刷範囲日FR.BackColor = System.Drawing.Color.White
        Me.gcn印刷範囲日FR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcn印刷範囲日FR.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.gcn印刷範囲日FR.DisabledBackColor = System.Drawing.Color.White
        Me.gcn印刷範囲日FR.DisabledForeColor = System.Drawing.Color.Black
        NumberIntegerPartDisplayField3.GroupSizes = New Integer(0) {}
        NumberIntegerPartDisplayField3.MinDigits = 0
        Me.gcn印刷範囲日FR.DisplayFields.AddRange(New GrapeCity.Win.Editors.Fields.NumberDisplayField() {NumberSignDisplayField2, NumberIntegerPartDisplayField3})
        Me.gcn印刷範囲日FR.DropDown.AllowDrop = False
        Me.gcn印刷範囲日FR.Fields.DecimalPart.MaxDigits = 0
        Me.gcn印刷範囲日FR.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcn印刷範囲日FR.Fields.IntegerPart.MaxDigits = 9
        Me.gcn印刷範囲日FR.ForeColor = System.Drawing.Color.Black
        Me.gcn印刷範囲日FR.HighlightText = True
        Me.gcn印刷範囲日FR.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcn印刷範囲日FR.Location = New System.Drawing.Point(121, 61)
        Me.gcn印刷範囲日FR.MaxValue = New Decimal(New Integer() {31, 0, 0, 0})
        Me.gcn印刷範囲日FR.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.gcn印刷範囲日FR.Name = "gcn印刷範囲日FR"
        Me.gcn印刷範囲日FR.NegativeColor = System.Drawing.Color.Black
        Me.GcShortcut1.SetShortcuts(Me.gcn印刷範囲日FR, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.Subtract, System.Windows.Forms.Keys.OemMinus, CType((((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.MButton) _
                    Or System.Windows.Forms.Keys.Back) _
                    Or System.Windows.Forms.Keys.LButton), System.Windows.Forms.Keys)}, New Object() {Me.gcn印刷範囲日FR, Me.gcn印刷範囲日FR, Me.gcn印刷範囲日FR, Me.gcn印刷範囲日FR}, New String() {"SetZero", "SwitchSign", "SwitchSign", "ApplyRecommendedValue"}))
        Me.gcn印刷範囲日FR.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcn印刷範囲日FR.Size = New System.Drawing.Size(30, 24)
        Me.gcn印刷範囲日FR.Spin.AllowSpin = False
        Me.gcn印刷範囲日FR.TabIndex = 16
        Me.gcn印刷範囲日FR.Value = New Decimal(New Integer() {30, 0, 0, 0})
        Me.gcn印刷範囲日FR.ValueSign = GrapeCity.Win.Editors.ValueSignControl.Unsigned
        '
        'gct印刷学校名
        '
        Me.gct印刷学校名.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Disable
        Me.gct印刷学校名.BackColor = System.Drawing.Color.White
        Me.gct印刷学校名.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gct印刷学校名.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.gct印刷学校名.DisabledBackColor = System.Drawing.Color.White
        Me.gct印刷学校名.DisabledForeColor = System.Drawing.Color.Black
        Me.gct印刷学校名.DropDown.AllowDrop = False
        Me.gct印刷学校名.HighlightText = True
        Me.gct印刷学校名.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.gct印刷学校名.Location = New System.Drawing.Point(126, 187)
        Me.gct印刷学校名.MaxLength = 40
        Me.gct印刷学校名.MaxLengthUnit = GrapeCity.Win.Editors.LengthUnit.Byte
        Me.gct印刷学校名.Name = "gct印刷学校名"
        Me.gct印刷学校名.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gct印刷学校名.Size = New System.Drawing.Size(336, 24)
        Me.gct印刷学校名.TabIndex = 25
        Me.gct印刷学校名.Text = "----*----1----*----2----*----3----*----4"
        Me.gct印刷学校名.WrapMode = GrapeCity.Win.Editors.WrapMode.None
        '
        'gct印刷ｾﾝﾀｰ名
        '
        Me.gct印刷ｾﾝﾀｰ名.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Disable
        Me.gct印刷ｾﾝﾀｰ名.BackColor = System.Drawing.Color.White
        Me.gct印刷ｾﾝﾀｰ名.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gct印刷ｾﾝﾀｰ名.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.gct印刷ｾﾝﾀｰ名.DisabledBackColor = System.Drawing.Color.White
        Me.gct印刷ｾﾝﾀｰ名.DisabledForeColor = System.Drawing.Color.Black
        Me.gct印刷ｾﾝﾀｰ名.DropDown.AllowDrop = False
        Me.gct印刷ｾﾝﾀｰ名.HighlightText = True
        Me.gct印刷ｾﾝﾀｰ名.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.gct印刷ｾﾝﾀｰ名.Location = New System.Drawing.Point(126, 214)
        Me.gct印刷ｾﾝﾀｰ名.MaxLength = 40
        Me.gct印刷ｾﾝﾀｰ名.MaxLengthUnit = GrapeCity.Win.Editors.LengthUnit.Byte
        Me.gct印刷ｾﾝﾀｰ名.Name = "gct印刷ｾﾝﾀｰ名"
        Me.gct印刷ｾﾝﾀｰ名.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gct印刷ｾﾝﾀｰ名.Size = New System.Drawing.Size(336, 24)
        Me.gct印刷ｾﾝﾀｰ名.TabIndex = 27
        Me.gct印刷ｾﾝﾀｰ名.Text = "----*----1----*----2----*----3----*----4"
        Me.gct印刷ｾﾝﾀｰ名.WrapMode = GrapeCity.Win.Editors.WrapMode.None
        '
        'cntBody1
        '
        Me.cntBody1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cntBody1.ApplyCaptionFormat = GrapeCity.Win.Containers.ApplyToChild.All
        Me.cntBody1.CaptionFormat = New GrapeCity.Win.Containers.CaptionFormat(120, 0, System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer)), System.Drawing.Color.White, System.Drawing.Color.White, New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte)), GrapeCity.Win.Common.TextHAlign.Center, GrapeCity.Win.Common.TextVAlign.Middle, GrapeCity.Win.Common.TextEffect.None, GrapeCity.Win.Containers.CaptionOrientation.Default, GrapeCity.Win.Common.TextWrapMode.MultiLine)
        Me.cntBody1.Controls.Add(Me.GcLabel6)
        Me.cntBody1.Controls.Add(Me.GcLabel5)
        Me.cntBody1.Controls.Add(Me.GcLabel4)
        Me.cntBody1.Controls.Add(Me.gcc印刷学校)
        Me.cntBody1.Controls.Add(Me.gcn学校コード)
        Me.cntBody1.Controls.Add(Me.GcLabel2)
        Me.cntBody1.Controls.Add(Me.gcn連番TO)
        Me.cntBody1.Controls.Add(Me.gcn連番FR)
        Me.cntBody1.Controls.Add(Me.gcn印刷範囲日TO)
        Me.cntBody1.Controls.Add(Me.gcf文字8)
        Me.cntBody1.Controls.Add(Me.gcn印刷範囲日FR)
        Me.cntBody1.Controls.Add(Me.gcf文字7)
        Me.cntBody1.Controls.Add(Me.gct印刷ｾﾝﾀｰ名)
        Me.cntBody1.Controls.Add(Me.gct印刷学校名)
        Me.cntBody1.Controls.Add(Me.gcc印刷ｾﾝﾀｰ名)
        Me.cntBody1.Controls.Add(Me.gcc印刷学校名)
        Me.cntBody1.Controls.Add(Me.gcc連番)
        Me.cntBody1.Controls.Add(Me.gcc印刷範囲)
        Me.cntBody1.Controls.Add(Me.gcc摘要範囲)
        Me.cntBody1.Controls.Add(Me.gcn摘要日月)
        Me.cntBody1.Controls.Add(Me.gcn摘要日年)
        Me.cntBody1.Controls.Add(Me.gcf文字2)
        Me.cntBody1.Controls.Add(Me.gcf文字1)
        Me.cntBody1.Controls.Add(Me.gcnスケジュールNo)
        Me.cntBody1.Controls.Add(Me.gcc試案コード)
        Me.cntBody1.Location = New System.Drawing.Point(6, 112)
        Me.cntBody1.Name = "cntBody1"
        Me.cntBody1.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.cntBody1.Size = New System.Drawing.Size(506, 244)
        Me.cntBody1.TabIndex = 2
        '
        'GcLabel6
        '
        Me.GcLabel6.DisabledForeColor = System.Drawing.Color.Black
        Me.GcLabel6.Location = New System.Drawing.Point(208, 163)
        Me.GcLabel6.Name = "GcLabel6"
        Me.GcLabel6.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.GcLabel6.Size = New System.Drawing.Size(277, 24)
        Me.GcLabel6.TabIndex = 32
        Me.GcLabel6.Text = "　200000は中学校の合計"
        Me.GcLabel6.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.GcLabel6.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'GcLabel5
        '
        Me.GcLabel5.DisabledForeColor = System.Drawing.Color.Black
        Me.GcLabel5.Location = New System.Drawing.Point(208, 139)
        Me.GcLabel5.Name = "GcLabel5"
        Me.GcLabel5.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.GcLabel5.Size = New System.Drawing.Size(277, 24)
        Me.GcLabel5.TabIndex = 31
        Me.GcLabel5.Text = "　100000は小学校の合計"
        Me.GcLabel5.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.GcLabel5.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'GcLabel4
        '
        Me.GcLabel4.DisabledForeColor = System.Drawing.Color.Black
        Me.GcLabel4.Location = New System.Drawing.Point(208, 115)
        Me.GcLabel4.Name = "GcLabel4"
        Me.GcLabel4.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.GcLabel4.Size = New System.Drawing.Size(277, 24)
        Me.GcLabel4.TabIndex = 30
        Me.GcLabel4.Text = "←無入力はセンター全体"
        Me.GcLabel4.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.GcLabel4.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcc印刷学校
        '
        Me.gcc印刷学校.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc印刷学校.DisabledForeColor = System.Drawing.Color.White
        Me.gcc印刷学校.ForeColor = System.Drawing.Color.White
        Me.gcc印刷学校.Location = New System.Drawing.Point(5, 115)
        Me.gcc印刷学校.Name = "gcc印刷学校"
        Me.gcc印刷学校.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc印刷学校.Size = New System.Drawing.Size(116, 24)
        Me.gcc印刷学校.TabIndex = 29
        Me.gcc印刷学校.Text = "【印刷の学校】"
        Me.gcc印刷学校.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcc印刷学校.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcn学校コード
        '
        Me.gcn学校コード.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Disable
        Me.gcn学校コード.BackColor = System.Drawing.Color.White
        Me.gcn学校コード.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcn学校コード.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.gcn学校コード.DisabledBackColor = System.Drawing.Color.White
        Me.gcn学校コード.DisabledForeColor = System.Drawing.Color.Black
        NumberIntegerPartDisplayField4.GroupSizes = New Integer(0) {}
        NumberIntegerPartDisplayField4.MinDigits = 0
        Me.gcn学校コード.DisplayFields.AddRange(New GrapeCity.Win.Editors.Fields.NumberDisplayField() {NumberSignDisplayField3, NumberIntegerPartDisplayField4})
        Me.gcn学校コード.DropDown.AllowDrop = False
        Me.gcn学校コード.Fields.DecimalPart.MaxDigits = 0
        Me.gcn学校コード.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcn学校コード.Fields.IntegerPart.MaxDigits = 6
        Me.gcn学校コード.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gcn学校コード.ForeColor = System.Drawing.Color.Black
        Me.gcn学校コード.HighlightText = True
        Me.gcn学校コード.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcn学校コード.Location = New System.Drawing.Point(121, 115)
        Me.gcn学校コード.Name = "gcn学校コード"
        Me.gcn学校コード.NegativeColor = System.Drawing.Color.Black
        Me.gcn学校コード.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcn学校コード.Size = New System.Drawing.Size(81, 24)
        Me.gcn学校コード.Spin.AllowSpin = False
        Me.gcn学校コード.TabIndex = 28
        Me.gcn学校コード.ValueSign = GrapeCity.Win.Editors.ValueSignControl.Unsigned
        '
        'GcLabel2
        '
        Me.GcLabel2.DisabledForeColor = System.Drawing.Color.Black
        Me.GcLabel2.Location = New System.Drawing.Point(166, 88)
        Me.GcLabel2.Name = "GcLabel2"
        Me.GcLabel2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.GcLabel2.Size = New System.Drawing.Size(29, 24)
        Me.GcLabel2.TabIndex = 22
        Me.GcLabel2.Text = "～"
        Me.GcLabel2.TextHAlign = GrapeCity.Win.Common.TextHAlign.Right
        Me.GcLabel2.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcn連番TO
        '
        Me.gcn連番TO.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Disable
        Me.gcn連番TO.BackColor = System.Drawing.Color.White
        Me.gcn連番TO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcn連番TO.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.gcn連番TO.DisabledBackColor = System.Drawing.Color.White
        Me.gcn連番TO.DisabledForeColor = System.Drawing.Color.Black
        NumberIntegerPartDisplayField5.GroupSizes = New Integer(0) {}
        NumberIntegerPartDisplayField5.MinDigits = 0
        Me.gcn連番TO.DisplayFields.AddRange(New GrapeCity.Win.Editors.Fields.NumberDisplayField() {NumberSignDisplayField4, NumberIntegerPartDisplayField5})
        Me.gcn連番TO.DropDown.AllowDrop = False
        Me.gcn連番TO.Fields.DecimalPart.MaxDigits = 0
        Me.gcn連番TO.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcn連番TO.Fields.IntegerPart.MaxDigits = 9
        Me.gcn連番TO.ForeColor = System.Drawing.Color.Black
        Me.gcn連番TO.HighlightText = True
        Me.gcn連番TO.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcn連番TO.Location = New System.Drawing.Point(199, 88)
        Me.gcn連番TO.MaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.gcn連番TO.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.gcn連番TO.Name = "gcn連番TO"
        Me.gcn連番TO.NegativeColor = System.Drawing.Color.Black
        Me.gcn連番TO.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcn連番TO.Size = New System.Drawing.Size(30, 24)
        Me.gcn連番TO.Spin.AllowSpin = False
        Me.gcn連番TO.TabIndex = 23
        Me.gcn連番TO.Value = New Decimal(New Integer() {99, 0, 0, 0})
        Me.gcn連番TO.ValueSign = GrapeCity.Win.Editors.ValueSignControl.Unsigned
        '
        'gcn連番FR
        '
        Me.gcn連番FR.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Disable
        Me.gcn連番FR.BackColor = System.Drawing.Color.White
        Me.gcn連番FR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcn連番FR.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.gcn連番FR.DisabledBackColor = System.Drawing.Color.White
        Me.gcn連番FR.DisabledForeColor = System.Drawing.Color.Black
        NumberIntegerPartDisplayField6.GroupSizes = New Integer(0) {}
        NumberIntegerPartDisplayField6.MinDigits = 0
        Me.gcn連番FR.DisplayFields.AddRange(New GrapeCity.Win.Editors.Fields.NumberDisplayField() {NumberSignDisplayField5, NumberIntegerPartDisplayField6})
        Me.gcn連番FR.DropDown.AllowDrop = False
        Me.gcn連番FR.Fields.DecimalPart.MaxDigits = 0
        Me.gcn連番FR.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcn連番FR.Fields.IntegerPart.MaxDigits = 9
        Me.gcn連番FR.ForeColor = System.Drawing.Color.Black
        Me.gcn連番FR.HighlightText = True
        Me.gcn連番FR.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcn連番FR.Location = New System.Drawing.Point(121, 88)
        Me.gcn連番FR.MaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.gcn連番FR.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.gcn連番FR.Name = "gcn連番FR"
        Me.gcn連番FR.NegativeColor = System.Drawing.Color.Black
        Me.gcn連番FR.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcn連番FR.Size = New System.Drawing.Size(30, 24)
        Me.gcn連番FR.Spin.AllowSpin = False
        Me.gcn連番FR.TabIndex = 21
        Me.gcn連番FR.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.gcn連番FR.ValueSign = GrapeCity.Win.Editors.ValueSignControl.Unsigned
        '
        'gcf文字8
        '
        Me.gcf文字8.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf文字8.Location = New System.Drawing.Point(232, 61)
        Me.gcf文字8.Name = "gcf文字8"
        Me.gcf文字8.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf文字8.Size = New System.Drawing.Size(42, 24)
        Me.gcf文字8.TabIndex = 19
        Me.gcf文字8.Text = "日迄"
        Me.gcf文字8.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcf文字8.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcf文字7
        '
        Me.gcf文字7.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf文字7.Location = New System.Drawing.Point(166, 61)
        Me.gcf文字7.Name = "gcf文字7"
        Me.gcf文字7.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf文字7.Size = New System.Drawing.Size(29, 24)
        Me.gcf文字7.TabIndex = 17
        Me.gcf文字7.Text = "～"
        Me.gcf文字7.TextHAlign = GrapeCity.Win.Common.TextHAlign.Right
        Me.gcf文字7.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcc印刷ｾﾝﾀｰ名
        '
        Me.gcc印刷ｾﾝﾀｰ名.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc印刷ｾﾝﾀｰ名.DisabledForeColor = System.Drawing.Color.White
        Me.gcc印刷ｾﾝﾀｰ名.ForeColor = System.Drawing.Color.White
        Me.gcc印刷ｾﾝﾀｰ名.Location = New System.Drawing.Point(10, 214)
        Me.gcc印刷ｾﾝﾀｰ名.Name = "gcc印刷ｾﾝﾀｰ名"
        Me.gcc印刷ｾﾝﾀｰ名.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc印刷ｾﾝﾀｰ名.Size = New System.Drawing.Size(116, 24)
        Me.gcc印刷ｾﾝﾀｰ名.TabIndex = 26
        Me.gcc印刷ｾﾝﾀｰ名.Text = "【印刷ｾﾝﾀｰ名】"
        Me.gcc印刷ｾﾝﾀｰ名.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcc印刷ｾﾝﾀｰ名.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcc印刷学校名
        '
        Me.gcc印刷学校名.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc印刷学校名.DisabledForeColor = System.Drawing.Color.White
        Me.gcc印刷学校名.ForeColor = System.Drawing.Color.White
        Me.gcc印刷学校名.Location = New System.Drawing.Point(10, 187)
        Me.gcc印刷学校名.Name = "gcc印刷学校名"
        Me.gcc印刷学校名.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc印刷学校名.Size = New System.Drawing.Size(116, 24)
        Me.gcc印刷学校名.TabIndex = 24
        Me.gcc印刷学校名.Text = "【印刷学校名】"
        Me.gcc印刷学校名.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcc印刷学校名.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcc連番
        '
        Me.gcc連番.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc連番.DisabledForeColor = System.Drawing.Color.White
        Me.gcc連番.ForeColor = System.Drawing.Color.White
        Me.gcc連番.Location = New System.Drawing.Point(5, 88)
        Me.gcc連番.Name = "gcc連番"
        Me.gcc連番.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc連番.Size = New System.Drawing.Size(116, 24)
        Me.gcc連番.TabIndex = 20
        Me.gcc連番.Text = "【 献立連番 】"
        Me.gcc連番.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcc連番.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcc印刷範囲
        '
        Me.gcc印刷範囲.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc印刷範囲.DisabledForeColor = System.Drawing.Color.White
        Me.gcc印刷範囲.ForeColor = System.Drawing.Color.White
        Me.gcc印刷範囲.Location = New System.Drawing.Point(5, 61)
        Me.gcc印刷範囲.Name = "gcc印刷範囲"
        Me.gcc印刷範囲.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc印刷範囲.Size = New System.Drawing.Size(116, 24)
        Me.gcc印刷範囲.TabIndex = 15
        Me.gcc印刷範囲.Text = "【印刷の範囲】"
        Me.gcc印刷範囲.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcc印刷範囲.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcc摘要範囲
        '
        Me.gcc摘要範囲.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc摘要範囲.DisabledForeColor = System.Drawing.Color.White
        Me.gcc摘要範囲.ForeColor = System.Drawing.Color.White
        Me.gcc摘要範囲.Location = New System.Drawing.Point(5, 34)
        Me.gcc摘要範囲.Name = "gcc摘要範囲"
        Me.gcc摘要範囲.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc摘要範囲.Size = New System.Drawing.Size(116, 24)
        Me.gcc摘要範囲.TabIndex = 2
        Me.gcc摘要範囲.Text = "【摘要の年月】"
        Me.gcc摘要範囲.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcc摘要範囲.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcf文字2
        '
        Me.gcf文字2.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf文字2.Location = New System.Drawing.Point(232, 34)
        Me.gcf文字2.Name = "gcf文字2"
        Me.gcf文字2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf文字2.Size = New System.Drawing.Size(52, 24)
        Me.gcf文字2.TabIndex = 6
        Me.gcf文字2.Text = "月分"
        Me.gcf文字2.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcf文字2.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcf文字1
        '
        Me.gcf文字1.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf文字1.Location = New System.Drawing.Point(166, 34)
        Me.gcf文字1.Name = "gcf文字1"
        Me.gcf文字1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf文字1.Size = New System.Drawing.Size(29, 24)
        Me.gcf文字1.TabIndex = 4
        Me.gcf文字1.Text = "年"
        Me.gcf文字1.TextHAlign = GrapeCity.Win.Common.TextHAlign.Right
        Me.gcf文字1.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcnスケジュールNo
        '
        Me.gcnスケジュールNo.AcceptsCrLf = GrapeCity.Win.Editors.CrLfMode.Disable
        Me.gcnスケジュールNo.BackColor = System.Drawing.Color.White
        Me.gcnスケジュールNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcnスケジュールNo.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.gcnスケジュールNo.DisabledBackColor = System.Drawing.Color.White
        Me.gcnスケジュールNo.DisabledForeColor = System.Drawing.Color.Black
        NumberIntegerPartDisplayField7.GroupSizes = New Integer(0) {}
        NumberIntegerPartDisplayField7.MinDigits = 0
        Me.gcnスケジュールNo.DisplayFields.AddRange(New GrapeCity.Win.Editors.Fields.NumberDisplayField() {NumberSignDisplayField6, NumberIntegerPartDisplayField7})
        Me.gcnスケジュールNo.DropDown.AllowDrop = False
        Me.gcnスケジュールNo.Fields.DecimalPart.MaxDigits = 0
        Me.gcnスケジュールNo.Fields.IntegerPart.GroupSizes = New Integer(0) {}
        Me.gcnスケジュールNo.Fields.IntegerPart.MaxDigits = 7
        Me.gcnスケジュールNo.ForeColor = System.Drawing.Color.Black
        Me.gcnスケジュールNo.HighlightText = True
        Me.gcnスケジュールNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.gcnスケジュールNo.Location = New System.Drawing.Point(121, 7)
        Me.gcnスケジュールNo.Name = "gcnスケジュールNo"
        Me.gcnスケジュールNo.NegativeColor = System.Drawing.Color.Black
        Me.gcnスケジュールNo.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.gcnスケジュールNo.Size = New System.Drawing.Size(81, 24)
        Me.gcnスケジュールNo.Spin.AllowSpin = False
        Me.gcnスケジュールNo.TabIndex = 1
        Me.gcnスケジュールNo.Value = New Decimal(New Integer() {1234567, 0, 0, 0})
        Me.gcnスケジュールNo.ValueSign = GrapeCity.Win.Editors.ValueSignControl.Unsigned
        '
        'gcc試案コード
        '
        Me.gcc試案コード.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc試案コード.DisabledForeColor = System.Drawing.Color.White
        Me.gcc試案コード.ForeColor = System.Drawing.Color.White
        Me.gcc試案コード.Location = New System.Drawing.Point(5, 7)
        Me.gcc試案コード.Name = "gcc試案コード"
        Me.gcc試案コード.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc試案コード.Size = New System.Drawing.Size(116, 24)
        Me.gcc試案コード.TabIndex = 0
        Me.gcc試案コード.Text = "【献立試案№】"
        Me.gcc試案コード.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcc試案コード.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcb終了
        '
        Me.gcb終了.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcb終了.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gcb終了.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gcb終了.Location = New System.Drawing.Point(338, 93)
        Me.gcb終了.Name = "gcb終了"
        Me.gcb終了.PreventMultipleClick = True
        Me.gcb終了.Size = New System.Drawing.Size(104, 27)
        Me.gcb終了.TabIndex = 5
        Me.gcb終了.Text = "終了(F10)"
        Me.gcb終了.UseVisualStyleBackColor = False
        '
        'gcb取消
        '
        Me.gcb取消.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcb取消.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gcb取消.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gcb取消.Location = New System.Drawing.Point(225, 93)
        Me.gcb取消.Name = "gcb取消"
        Me.gcb取消.PreventMultipleClick = True
        Me.gcb取消.Size = New System.Drawing.Size(104, 27)
        Me.gcb取消.TabIndex = 4
        Me.gcb取消.Text = "取消 (F9)"
        Me.gcb取消.UseVisualStyleBackColor = False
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
        Me.gcc操作案内.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcc操作案内.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcbEXCEL表
        '
        Me.gcbEXCEL表.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcbEXCEL表.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gcbEXCEL表.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gcbEXCEL表.Location = New System.Drawing.Point(112, 64)
        Me.gcbEXCEL表.Name = "gcbEXCEL表"
        Me.gcbEXCEL表.PreventMultipleClick = True
        Me.gcbEXCEL表.Size = New System.Drawing.Size(104, 27)
        Me.gcbEXCEL表.TabIndex = 1
        Me.gcbEXCEL表.Text = "Excel(F3)"
        Me.gcbEXCEL表.UseVisualStyleBackColor = False
        '
        'cntButtons
        '
        Me.cntButtons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cntButtons.ApplyCaptionFormat = GrapeCity.Win.Containers.ApplyToChild.All
        Me.cntButtons.CaptionFormat = New GrapeCity.Win.Containers.CaptionFormat(120, 0, System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer)), System.Drawing.Color.White, System.Drawing.Color.White, New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte)), GrapeCity.Win.Common.TextHAlign.Center, GrapeCity.Win.Common.TextVAlign.Middle, GrapeCity.Win.Common.TextEffect.None, GrapeCity.Win.Containers.CaptionOrientation.Default, GrapeCity.Win.Common.TextWrapMode.MultiLine)
        Me.cntButtons.Controls.Add(Me.gcb印刷)
        Me.cntButtons.Controls.Add(Me.gcbプレビュー)
        Me.cntButtons.Controls.Add(Me.linライン1)
        Me.cntButtons.Controls.Add(Me.linライン2)
        Me.cntButtons.Controls.Add(Me.gcf操作案内2)
        Me.cntButtons.Controls.Add(Me.gcf操作案内1)
        Me.cntButtons.Controls.Add(Me.gcbEXCEL表)
        Me.cntButtons.Controls.Add(Me.gcc操作案内)
        Me.cntButtons.Controls.Add(Me.gcb取消)
        Me.cntButtons.Controls.Add(Me.gcb終了)
        Me.cntButtons.Location = New System.Drawing.Point(6, 362)
        Me.cntButtons.Name = "cntButtons"
        Me.cntButtons.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.cntButtons.Size = New System.Drawing.Size(506, 125)
        Me.cntButtons.TabIndex = 3
        '
        'gcb印刷
        '
        Me.gcb印刷.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcb印刷.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gcb印刷.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gcb印刷.Location = New System.Drawing.Point(338, 64)
        Me.gcb印刷.Name = "gcb印刷"
        Me.gcb印刷.PreventMultipleClick = True
        Me.gcb印刷.Size = New System.Drawing.Size(104, 27)
        Me.gcb印刷.TabIndex = 3
        Me.gcb印刷.Text = "印刷 (F5)"
        Me.gcb印刷.UseVisualStyleBackColor = False
        '
        'gcbプレビュー
        '
        Me.gcbプレビュー.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcbプレビュー.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gcbプレビュー.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gcbプレビュー.Location = New System.Drawing.Point(225, 64)
        Me.gcbプレビュー.Name = "gcbプレビュー"
        Me.gcbプレビュー.PreventMultipleClick = True
        Me.gcbプレビュー.Size = New System.Drawing.Size(104, 27)
        Me.gcbプレビュー.TabIndex = 2
        Me.gcbプレビュー.Text = "ﾌﾟﾚﾋﾞｭｰ(F4)"
        Me.gcbプレビュー.UseVisualStyleBackColor = False
        '
        'linライン1
        '
        Me.linライン1.BackColor = System.Drawing.Color.Black
        Me.linライン1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.linライン1.DisabledForeColor = System.Drawing.Color.Black
        Me.linライン1.Location = New System.Drawing.Point(110, 31)
        Me.linライン1.Name = "linライン1"
        Me.linライン1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.linライン1.Size = New System.Drawing.Size(374, 1)
        Me.linライン1.TabIndex = 3
        Me.linライン1.Text = "～"
        Me.linライン1.TextHAlign = GrapeCity.Win.Common.TextHAlign.Right
        Me.linライン1.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'linライン2
        '
        Me.linライン2.BackColor = System.Drawing.Color.Black
        Me.linライン2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.linライン2.DisabledForeColor = System.Drawing.Color.Black
        Me.linライン2.Location = New System.Drawing.Point(110, 55)
        Me.linライン2.Name = "linライン2"
        Me.linライン2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.linライン2.Size = New System.Drawing.Size(374, 1)
        Me.linライン2.TabIndex = 4
        Me.linライン2.Text = "～"
        Me.linライン2.TextHAlign = GrapeCity.Win.Common.TextHAlign.Right
        Me.linライン2.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcf操作案内2
        '
        Me.gcf操作案内2.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf操作案内2.Location = New System.Drawing.Point(110, 32)
        Me.gcf操作案内2.Name = "gcf操作案内2"
        Me.gcf操作案内2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf操作案内2.Size = New System.Drawing.Size(373, 24)
        Me.gcf操作案内2.TabIndex = 2
        Me.gcf操作案内2.Text = "xxxx-xxxx1xxxx-xxxx2xxxx-xxxx3xxxx-xxxx4xxxx-xxxx5xxxx-xxxx6xxxx-xxxx7xxxx-xxxx8x" &
    "xxx-xxxx9xxxx-xxxx0"
        Me.gcf操作案内2.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcf操作案内2.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcf操作案内1
        '
        Me.gcf操作案内1.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf操作案内1.Location = New System.Drawing.Point(110, 8)
        Me.gcf操作案内1.Name = "gcf操作案内1"
        Me.gcf操作案内1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf操作案内1.Size = New System.Drawing.Size(373, 24)
        Me.gcf操作案内1.TabIndex = 1
        Me.gcf操作案内1.Text = "xxxx-xxxx1xxxx-xxxx2xxxx-xxxx3xxxx-xxxx4xxxx-xxxx5xxxx-xxxx6xxxx-xxxx7xxxx-xxxx8x" &
    "xxx-xxxx9xxxx-xxxx0"
        Me.gcf操作案内1.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcf操作案内1.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'cntHead
        '
        Me.cntHead.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cntHead.ApplyCaptionFormat = GrapeCity.Win.Containers.ApplyToChild.All
        Me.cntHead.CaptionFormat = New GrapeCity.Win.Containers.CaptionFormat(120, 0, System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer)), System.Drawing.Color.White, System.Drawing.Color.White, New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte)), GrapeCity.Win.Common.TextHAlign.Center, GrapeCity.Win.Common.TextVAlign.Middle, GrapeCity.Win.Common.TextEffect.None, GrapeCity.Win.Containers.CaptionOrientation.Default, GrapeCity.Win.Common.TextWrapMode.MultiLine)
        Me.cntHead.Controls.Add(Me.gcf文字)
        Me.cntHead.Controls.Add(Me.GcLabel1)
        Me.cntHead.Controls.Add(Me.GcLabel3)
        Me.cntHead.Controls.Add(Me.gcf処理内容2)
        Me.cntHead.Controls.Add(Me.gcf処理内容1)
        Me.cntHead.Controls.Add(Me.gcc処理内容)
        Me.cntHead.Location = New System.Drawing.Point(6, 27)
        Me.cntHead.Name = "cntHead"
        Me.cntHead.SingleBorderColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.cntHead.Size = New System.Drawing.Size(506, 82)
        Me.cntHead.TabIndex = 1
        '
        'gcf文字
        '
        Me.gcf文字.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf文字.Location = New System.Drawing.Point(110, 57)
        Me.gcf文字.Name = "gcf文字"
        Me.gcf文字.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf文字.Size = New System.Drawing.Size(382, 24)
        Me.gcf文字.TabIndex = 29
        Me.gcf文字.Text = "※ 学校展開と予定人員の変更後に処理すること!"
        Me.gcf文字.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcf文字.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'GcLabel1
        '
        Me.GcLabel1.BackColor = System.Drawing.Color.Black
        Me.GcLabel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GcLabel1.DisabledForeColor = System.Drawing.Color.Black
        Me.GcLabel1.Location = New System.Drawing.Point(110, 31)
        Me.GcLabel1.Name = "GcLabel1"
        Me.GcLabel1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.GcLabel1.Size = New System.Drawing.Size(373, 1)
        Me.GcLabel1.TabIndex = 2
        Me.GcLabel1.Text = "～"
        Me.GcLabel1.TextHAlign = GrapeCity.Win.Common.TextHAlign.Right
        Me.GcLabel1.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'GcLabel3
        '
        Me.GcLabel3.BackColor = System.Drawing.Color.Black
        Me.GcLabel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GcLabel3.DisabledForeColor = System.Drawing.Color.Black
        Me.GcLabel3.Location = New System.Drawing.Point(110, 55)
        Me.GcLabel3.Name = "GcLabel3"
        Me.GcLabel3.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.GcLabel3.Size = New System.Drawing.Size(373, 1)
        Me.GcLabel3.TabIndex = 28
        Me.GcLabel3.Text = "～"
        Me.GcLabel3.TextHAlign = GrapeCity.Win.Common.TextHAlign.Right
        Me.GcLabel3.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcf処理内容2
        '
        Me.gcf処理内容2.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf処理内容2.Location = New System.Drawing.Point(110, 32)
        Me.gcf処理内容2.Name = "gcf処理内容2"
        Me.gcf処理内容2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf処理内容2.Size = New System.Drawing.Size(373, 24)
        Me.gcf処理内容2.TabIndex = 3
        Me.gcf処理内容2.Text = "xxxx-xxxx1xxxx-xxxx2xxxx-xxxx3xxxx-xxxx4xxxx-xxxx5xxxx-xxxx6xxxx-xxxx7xxxx-xxxx8x" &
    "xxx-xxxx9xxxx-xxxx0"
        Me.gcf処理内容2.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcf処理内容2.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcf処理内容1
        '
        Me.gcf処理内容1.DisabledForeColor = System.Drawing.Color.Black
        Me.gcf処理内容1.Location = New System.Drawing.Point(110, 8)
        Me.gcf処理内容1.Name = "gcf処理内容1"
        Me.gcf処理内容1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcf処理内容1.Size = New System.Drawing.Size(373, 24)
        Me.gcf処理内容1.TabIndex = 1
        Me.gcf処理内容1.Text = "xxxx-xxxx1xxxx-xxxx2xxxx-xxxx3xxxx-xxxx4xxxx-xxxx5xxxx-xxxx6xxxx-xxxx7xxxx-xxxx8x" &
    "xxx-xxxx9xxxx-xxxx0"
        Me.gcf処理内容1.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcf処理内容1.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'gcc処理内容
        '
        Me.gcc処理内容.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gcc処理内容.DisabledForeColor = System.Drawing.Color.White
        Me.gcc処理内容.ForeColor = System.Drawing.Color.White
        Me.gcc処理内容.Location = New System.Drawing.Point(6, 6)
        Me.gcc処理内容.Name = "gcc処理内容"
        Me.gcc処理内容.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.gcc処理内容.Size = New System.Drawing.Size(96, 24)
        Me.gcc処理内容.TabIndex = 0
        Me.gcc処理内容.Text = "【処理内容】"
        Me.gcc処理内容.TextHAlign = GrapeCity.Win.Common.TextHAlign.Center
        Me.gcc処理内容.TextVAlign = GrapeCity.Win.Common.TextVAlign.Middle
        '
        'SKYM170F0
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(519, 494)
        Me.Controls.Add(Me.cntHead)
        Me.Controls.Add(Me.TitleContainerCtrl1)
        Me.Controls.Add(Me.cntButtons)
        Me.Controls.Add(Me.cntBody1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Name = "SKYM170F0"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.gcn摘要日月, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcn摘要日年, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcn印刷範囲日TO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcn印刷範囲日FR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gct印刷学校名, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gct印刷ｾﾝﾀｰ名, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cntBody1.ResumeLayout(False)
        CType(Me.gcn学校コード, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcn連番TO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcn連番FR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcnスケジュールNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cntButtons.ResumeLayout(False)
        Me.cntHead.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
