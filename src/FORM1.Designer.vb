Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ' メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    ' Windows フォーム デザイナを使用して変更できます。  
    ' コード エディタを使って変更しないでください。
    Friend WithEvents TriggerBtn As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ClkSel1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ChChk1 As System.Windows.Forms.CheckBox
    Friend WithEvents PreTriggerLen As System.Windows.Forms.TextBox
    Friend WithEvents RangeSel1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ChChk16 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TriggerTypeSel As System.Windows.Forms.ComboBox
    Friend WithEvents RangeSel16 As System.Windows.Forms.ComboBox
    Friend WithEvents TriggerLevel As System.Windows.Forms.TextBox
    Friend WithEvents TriggerCh As System.Windows.Forms.ComboBox
    Friend WithEvents ClkSel2 As System.Windows.Forms.RadioButton
    Friend WithEvents ClockInterval As System.Windows.Forms.TextBox
    Friend WithEvents StartBtn As System.Windows.Forms.Button
    Friend WithEvents ChChk15 As System.Windows.Forms.CheckBox
    Friend WithEvents StopBtn As System.Windows.Forms.Button
    Friend WithEvents StatusView As System.Windows.Forms.Label
    Friend WithEvents OpenBtn As System.Windows.Forms.Button
    Friend WithEvents CloseBtn As System.Windows.Forms.Button
    Friend WithEvents RangeSel15 As System.Windows.Forms.ComboBox
    Friend WithEvents IdSel As System.Windows.Forms.ComboBox
    Friend WithEvents ChChk2 As System.Windows.Forms.CheckBox
    Friend WithEvents ChChk3 As System.Windows.Forms.CheckBox
    Friend WithEvents ChChk4 As System.Windows.Forms.CheckBox
    Friend WithEvents ChChk5 As System.Windows.Forms.CheckBox
    Friend WithEvents ChChk14 As System.Windows.Forms.CheckBox
    Friend WithEvents ChChk6 As System.Windows.Forms.CheckBox
    Friend WithEvents ChChk7 As System.Windows.Forms.CheckBox
    Friend WithEvents ChChk8 As System.Windows.Forms.CheckBox
    Friend WithEvents LimitLen As System.Windows.Forms.TextBox
    Friend WithEvents ChChk9 As System.Windows.Forms.CheckBox
    Friend WithEvents ChChk10 As System.Windows.Forms.CheckBox
    Friend WithEvents ChChk11 As System.Windows.Forms.CheckBox
    Friend WithEvents ChChk12 As System.Windows.Forms.CheckBox
    Friend WithEvents RangeSel2 As System.Windows.Forms.ComboBox
    Friend WithEvents RangeSel3 As System.Windows.Forms.ComboBox
    Friend WithEvents RangeSel4 As System.Windows.Forms.ComboBox
    Friend WithEvents RangeSel5 As System.Windows.Forms.ComboBox
    Friend WithEvents RangeSel6 As System.Windows.Forms.ComboBox
    Friend WithEvents RangeSel7 As System.Windows.Forms.ComboBox
    Friend WithEvents RangeSel8 As System.Windows.Forms.ComboBox
    Friend WithEvents RangeSel9 As System.Windows.Forms.ComboBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents RangeSel10 As System.Windows.Forms.ComboBox
    Friend WithEvents RangeSel11 As System.Windows.Forms.ComboBox
    Friend WithEvents RangeSel12 As System.Windows.Forms.ComboBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents RangeSel13 As System.Windows.Forms.ComboBox
    Friend WithEvents ChChk13 As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents RangeSel14 As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ChChk1 = New System.Windows.Forms.CheckBox()
        Me.RangeSel1 = New System.Windows.Forms.ComboBox()
        Me.RangeSel2 = New System.Windows.Forms.ComboBox()
        Me.ChChk2 = New System.Windows.Forms.CheckBox()
        Me.RangeSel3 = New System.Windows.Forms.ComboBox()
        Me.ChChk3 = New System.Windows.Forms.CheckBox()
        Me.RangeSel4 = New System.Windows.Forms.ComboBox()
        Me.ChChk4 = New System.Windows.Forms.CheckBox()
        Me.RangeSel5 = New System.Windows.Forms.ComboBox()
        Me.ChChk5 = New System.Windows.Forms.CheckBox()
        Me.RangeSel6 = New System.Windows.Forms.ComboBox()
        Me.ChChk6 = New System.Windows.Forms.CheckBox()
        Me.RangeSel7 = New System.Windows.Forms.ComboBox()
        Me.ChChk7 = New System.Windows.Forms.CheckBox()
        Me.RangeSel8 = New System.Windows.Forms.ComboBox()
        Me.ChChk8 = New System.Windows.Forms.CheckBox()
        Me.RangeSel9 = New System.Windows.Forms.ComboBox()
        Me.ChChk9 = New System.Windows.Forms.CheckBox()
        Me.RangeSel10 = New System.Windows.Forms.ComboBox()
        Me.ChChk10 = New System.Windows.Forms.CheckBox()
        Me.RangeSel11 = New System.Windows.Forms.ComboBox()
        Me.ChChk11 = New System.Windows.Forms.CheckBox()
        Me.RangeSel12 = New System.Windows.Forms.ComboBox()
        Me.ChChk12 = New System.Windows.Forms.CheckBox()
        Me.RangeSel13 = New System.Windows.Forms.ComboBox()
        Me.ChChk13 = New System.Windows.Forms.CheckBox()
        Me.RangeSel14 = New System.Windows.Forms.ComboBox()
        Me.ChChk14 = New System.Windows.Forms.CheckBox()
        Me.RangeSel15 = New System.Windows.Forms.ComboBox()
        Me.ChChk15 = New System.Windows.Forms.CheckBox()
        Me.RangeSel16 = New System.Windows.Forms.ComboBox()
        Me.ChChk16 = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TriggerTypeSel = New System.Windows.Forms.ComboBox()
        Me.TriggerBtn = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TriggerLevel = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TriggerCh = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ClkSel1 = New System.Windows.Forms.RadioButton()
        Me.ClkSel2 = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ClockInterval = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PreTriggerLen = New System.Windows.Forms.TextBox()
        Me.LimitLen = New System.Windows.Forms.TextBox()
        Me.StartBtn = New System.Windows.Forms.Button()
        Me.StopBtn = New System.Windows.Forms.Button()
        Me.StatusView = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.IdSel = New System.Windows.Forms.ComboBox()
        Me.OpenBtn = New System.Windows.Forms.Button()
        Me.CloseBtn = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Ch."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(72, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Range"
        '
        'ChChk1
        '
        Me.ChChk1.Location = New System.Drawing.Point(16, 40)
        Me.ChChk1.Name = "ChChk1"
        Me.ChChk1.Size = New System.Drawing.Size(40, 16)
        Me.ChChk1.TabIndex = 2
        Me.ChChk1.Text = "1"
        '
        'RangeSel1
        '
        Me.RangeSel1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RangeSel1.Items.AddRange(New Object() {"±10V", "±5V", "±2.5V", "±1V", "±0.5V", "±0.25V", "±0.1V", "10V", "5V", "2.5V", "1V", "0.5V", "0.25V", "0.1V"})
        Me.RangeSel1.Location = New System.Drawing.Point(64, 40)
        Me.RangeSel1.Name = "RangeSel1"
        Me.RangeSel1.Size = New System.Drawing.Size(56, 20)
        Me.RangeSel1.TabIndex = 3
        '
        'RangeSel2
        '
        Me.RangeSel2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RangeSel2.Items.AddRange(New Object() {"±10V", "±5V", "±2.5V", "±1V", "±0.5V", "±0.25V", "±0.1V", "10V", "5V", "2.5V", "1V", "0.5V", "0.25V", "0.1V"})
        Me.RangeSel2.Location = New System.Drawing.Point(64, 64)
        Me.RangeSel2.Name = "RangeSel2"
        Me.RangeSel2.Size = New System.Drawing.Size(56, 20)
        Me.RangeSel2.TabIndex = 5
        '
        'ChChk2
        '
        Me.ChChk2.Location = New System.Drawing.Point(16, 64)
        Me.ChChk2.Name = "ChChk2"
        Me.ChChk2.Size = New System.Drawing.Size(40, 16)
        Me.ChChk2.TabIndex = 4
        Me.ChChk2.Text = "2"
        '
        'RangeSel3
        '
        Me.RangeSel3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RangeSel3.Items.AddRange(New Object() {"±10V", "±5V", "±2.5V", "±1V", "±0.5V", "±0.25V", "±0.1V", "10V", "5V", "2.5V", "1V", "0.5V", "0.25V", "0.1V"})
        Me.RangeSel3.Location = New System.Drawing.Point(64, 88)
        Me.RangeSel3.Name = "RangeSel3"
        Me.RangeSel3.Size = New System.Drawing.Size(56, 20)
        Me.RangeSel3.TabIndex = 7
        '
        'ChChk3
        '
        Me.ChChk3.Location = New System.Drawing.Point(16, 88)
        Me.ChChk3.Name = "ChChk3"
        Me.ChChk3.Size = New System.Drawing.Size(40, 16)
        Me.ChChk3.TabIndex = 6
        Me.ChChk3.Text = "3"
        '
        'RangeSel4
        '
        Me.RangeSel4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RangeSel4.Items.AddRange(New Object() {"±10V", "±5V", "±2.5V", "±1V", "±0.5V", "±0.25V", "±0.1V", "10V", "5V", "2.5V", "1V", "0.5V", "0.25V", "0.1V"})
        Me.RangeSel4.Location = New System.Drawing.Point(64, 112)
        Me.RangeSel4.Name = "RangeSel4"
        Me.RangeSel4.Size = New System.Drawing.Size(56, 20)
        Me.RangeSel4.TabIndex = 9
        '
        'ChChk4
        '
        Me.ChChk4.Location = New System.Drawing.Point(16, 112)
        Me.ChChk4.Name = "ChChk4"
        Me.ChChk4.Size = New System.Drawing.Size(40, 16)
        Me.ChChk4.TabIndex = 8
        Me.ChChk4.Text = "4"
        '
        'RangeSel5
        '
        Me.RangeSel5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RangeSel5.Items.AddRange(New Object() {"±10V", "±5V", "±2.5V", "±1V", "±0.5V", "±0.25V", "±0.1V", "10V", "5V", "2.5V", "1V", "0.5V", "0.25V", "0.1V"})
        Me.RangeSel5.Location = New System.Drawing.Point(64, 136)
        Me.RangeSel5.Name = "RangeSel5"
        Me.RangeSel5.Size = New System.Drawing.Size(56, 20)
        Me.RangeSel5.TabIndex = 11
        '
        'ChChk5
        '
        Me.ChChk5.Location = New System.Drawing.Point(16, 136)
        Me.ChChk5.Name = "ChChk5"
        Me.ChChk5.Size = New System.Drawing.Size(40, 16)
        Me.ChChk5.TabIndex = 10
        Me.ChChk5.Text = "5"
        '
        'RangeSel6
        '
        Me.RangeSel6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RangeSel6.Items.AddRange(New Object() {"±10V", "±5V", "±2.5V", "±1V", "±0.5V", "±0.25V", "±0.1V", "10V", "5V", "2.5V", "1V", "0.5V", "0.25V", "0.1V"})
        Me.RangeSel6.Location = New System.Drawing.Point(64, 160)
        Me.RangeSel6.Name = "RangeSel6"
        Me.RangeSel6.Size = New System.Drawing.Size(56, 20)
        Me.RangeSel6.TabIndex = 13
        '
        'ChChk6
        '
        Me.ChChk6.Location = New System.Drawing.Point(16, 160)
        Me.ChChk6.Name = "ChChk6"
        Me.ChChk6.Size = New System.Drawing.Size(40, 16)
        Me.ChChk6.TabIndex = 12
        Me.ChChk6.Text = "6"
        '
        'RangeSel7
        '
        Me.RangeSel7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RangeSel7.Items.AddRange(New Object() {"±10V", "±5V", "±2.5V", "±1V", "±0.5V", "±0.25V", "±0.1V", "10V", "5V", "2.5V", "1V", "0.5V", "0.25V", "0.1V"})
        Me.RangeSel7.Location = New System.Drawing.Point(64, 184)
        Me.RangeSel7.Name = "RangeSel7"
        Me.RangeSel7.Size = New System.Drawing.Size(56, 20)
        Me.RangeSel7.TabIndex = 15
        '
        'ChChk7
        '
        Me.ChChk7.Location = New System.Drawing.Point(16, 184)
        Me.ChChk7.Name = "ChChk7"
        Me.ChChk7.Size = New System.Drawing.Size(40, 16)
        Me.ChChk7.TabIndex = 14
        Me.ChChk7.Text = "7"
        '
        'RangeSel8
        '
        Me.RangeSel8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RangeSel8.Items.AddRange(New Object() {"±10V", "±5V", "±2.5V", "±1V", "±0.5V", "±0.25V", "±0.1V", "10V", "5V", "2.5V", "1V", "0.5V", "0.25V", "0.1V"})
        Me.RangeSel8.Location = New System.Drawing.Point(64, 208)
        Me.RangeSel8.Name = "RangeSel8"
        Me.RangeSel8.Size = New System.Drawing.Size(56, 20)
        Me.RangeSel8.TabIndex = 17
        '
        'ChChk8
        '
        Me.ChChk8.Location = New System.Drawing.Point(16, 208)
        Me.ChChk8.Name = "ChChk8"
        Me.ChChk8.Size = New System.Drawing.Size(40, 16)
        Me.ChChk8.TabIndex = 16
        Me.ChChk8.Text = "8"
        '
        'RangeSel9
        '
        Me.RangeSel9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RangeSel9.Items.AddRange(New Object() {"±10V", "±5V", "±2.5V", "±1V", "±0.5V", "±0.25V", "±0.1V", "10V", "5V", "2.5V", "1V", "0.5V", "0.25V", "0.1V"})
        Me.RangeSel9.Location = New System.Drawing.Point(64, 232)
        Me.RangeSel9.Name = "RangeSel9"
        Me.RangeSel9.Size = New System.Drawing.Size(56, 20)
        Me.RangeSel9.TabIndex = 19
        '
        'ChChk9
        '
        Me.ChChk9.Location = New System.Drawing.Point(16, 232)
        Me.ChChk9.Name = "ChChk9"
        Me.ChChk9.Size = New System.Drawing.Size(40, 16)
        Me.ChChk9.TabIndex = 18
        Me.ChChk9.Text = "9"
        '
        'RangeSel10
        '
        Me.RangeSel10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RangeSel10.Items.AddRange(New Object() {"±10V", "±5V", "±2.5V", "±1V", "±0.5V", "±0.25V", "±0.1V", "10V", "5V", "2.5V", "1V", "0.5V", "0.25V", "0.1V"})
        Me.RangeSel10.Location = New System.Drawing.Point(64, 256)
        Me.RangeSel10.Name = "RangeSel10"
        Me.RangeSel10.Size = New System.Drawing.Size(56, 20)
        Me.RangeSel10.TabIndex = 21
        '
        'ChChk10
        '
        Me.ChChk10.Location = New System.Drawing.Point(16, 256)
        Me.ChChk10.Name = "ChChk10"
        Me.ChChk10.Size = New System.Drawing.Size(40, 16)
        Me.ChChk10.TabIndex = 20
        Me.ChChk10.Text = "10"
        '
        'RangeSel11
        '
        Me.RangeSel11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RangeSel11.Items.AddRange(New Object() {"±10V", "±5V", "±2.5V", "±1V", "±0.5V", "±0.25V", "±0.1V", "10V", "5V", "2.5V", "1V", "0.5V", "0.25V", "0.1V"})
        Me.RangeSel11.Location = New System.Drawing.Point(64, 280)
        Me.RangeSel11.Name = "RangeSel11"
        Me.RangeSel11.Size = New System.Drawing.Size(56, 20)
        Me.RangeSel11.TabIndex = 23
        '
        'ChChk11
        '
        Me.ChChk11.Location = New System.Drawing.Point(16, 280)
        Me.ChChk11.Name = "ChChk11"
        Me.ChChk11.Size = New System.Drawing.Size(40, 16)
        Me.ChChk11.TabIndex = 22
        Me.ChChk11.Text = "11"
        '
        'RangeSel12
        '
        Me.RangeSel12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RangeSel12.Items.AddRange(New Object() {"±10V", "±5V", "±2.5V", "±1V", "±0.5V", "±0.25V", "±0.1V", "10V", "5V", "2.5V", "1V", "0.5V", "0.25V", "0.1V"})
        Me.RangeSel12.Location = New System.Drawing.Point(64, 304)
        Me.RangeSel12.Name = "RangeSel12"
        Me.RangeSel12.Size = New System.Drawing.Size(56, 20)
        Me.RangeSel12.TabIndex = 25
        '
        'ChChk12
        '
        Me.ChChk12.Location = New System.Drawing.Point(16, 304)
        Me.ChChk12.Name = "ChChk12"
        Me.ChChk12.Size = New System.Drawing.Size(40, 16)
        Me.ChChk12.TabIndex = 24
        Me.ChChk12.Text = "12"
        '
        'RangeSel13
        '
        Me.RangeSel13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RangeSel13.Items.AddRange(New Object() {"±10V", "±5V", "±2.5V", "±1V", "±0.5V", "±0.25V", "±0.1V", "10V", "5V", "2.5V", "1V", "0.5V", "0.25V", "0.1V"})
        Me.RangeSel13.Location = New System.Drawing.Point(64, 328)
        Me.RangeSel13.Name = "RangeSel13"
        Me.RangeSel13.Size = New System.Drawing.Size(56, 20)
        Me.RangeSel13.TabIndex = 27
        '
        'ChChk13
        '
        Me.ChChk13.Location = New System.Drawing.Point(16, 328)
        Me.ChChk13.Name = "ChChk13"
        Me.ChChk13.Size = New System.Drawing.Size(40, 16)
        Me.ChChk13.TabIndex = 26
        Me.ChChk13.Text = "13"
        '
        'RangeSel14
        '
        Me.RangeSel14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RangeSel14.Items.AddRange(New Object() {"±10V", "±5V", "±2.5V", "±1V", "±0.5V", "±0.25V", "±0.1V", "10V", "5V", "2.5V", "1V", "0.5V", "0.25V", "0.1V"})
        Me.RangeSel14.Location = New System.Drawing.Point(64, 352)
        Me.RangeSel14.Name = "RangeSel14"
        Me.RangeSel14.Size = New System.Drawing.Size(56, 20)
        Me.RangeSel14.TabIndex = 29
        '
        'ChChk14
        '
        Me.ChChk14.Location = New System.Drawing.Point(16, 352)
        Me.ChChk14.Name = "ChChk14"
        Me.ChChk14.Size = New System.Drawing.Size(40, 16)
        Me.ChChk14.TabIndex = 28
        Me.ChChk14.Text = "14"
        '
        'RangeSel15
        '
        Me.RangeSel15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RangeSel15.Items.AddRange(New Object() {"±10V", "±5V", "±2.5V", "±1V", "±0.5V", "±0.25V", "±0.1V", "10V", "5V", "2.5V", "1V", "0.5V", "0.25V", "0.1V"})
        Me.RangeSel15.Location = New System.Drawing.Point(64, 376)
        Me.RangeSel15.Name = "RangeSel15"
        Me.RangeSel15.Size = New System.Drawing.Size(56, 20)
        Me.RangeSel15.TabIndex = 31
        '
        'ChChk15
        '
        Me.ChChk15.Location = New System.Drawing.Point(16, 376)
        Me.ChChk15.Name = "ChChk15"
        Me.ChChk15.Size = New System.Drawing.Size(40, 16)
        Me.ChChk15.TabIndex = 30
        Me.ChChk15.Text = "15"
        '
        'RangeSel16
        '
        Me.RangeSel16.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RangeSel16.Items.AddRange(New Object() {"±10V", "±5V", "±2.5V", "±1V", "±0.5V", "±0.25V", "±0.1V", "10V", "5V", "2.5V", "1V", "0.5V", "0.25V", "0.1V"})
        Me.RangeSel16.Location = New System.Drawing.Point(64, 400)
        Me.RangeSel16.Name = "RangeSel16"
        Me.RangeSel16.Size = New System.Drawing.Size(56, 20)
        Me.RangeSel16.TabIndex = 33
        '
        'ChChk16
        '
        Me.ChChk16.Location = New System.Drawing.Point(16, 400)
        Me.ChChk16.Name = "ChChk16"
        Me.ChChk16.Size = New System.Drawing.Size(40, 16)
        Me.ChChk16.TabIndex = 32
        Me.ChChk16.Text = "16"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(160, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 34
        Me.Label3.Text = "Trigger Select"
        '
        'TriggerTypeSel
        '
        Me.TriggerTypeSel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TriggerTypeSel.Items.AddRange(New Object() {"Soft", "Ext. Digital(Up)", "Ext. Digital(Down)", "Edge(Up)", "Edge(Down)", "Level(Up)", "Level(Down)"})
        Me.TriggerTypeSel.Location = New System.Drawing.Point(304, 16)
        Me.TriggerTypeSel.Name = "TriggerTypeSel"
        Me.TriggerTypeSel.Size = New System.Drawing.Size(136, 20)
        Me.TriggerTypeSel.TabIndex = 35
        '
        'TriggerBtn
        '
        Me.TriggerBtn.Location = New System.Drawing.Point(448, 16)
        Me.TriggerBtn.Name = "TriggerBtn"
        Me.TriggerBtn.Size = New System.Drawing.Size(40, 24)
        Me.TriggerBtn.TabIndex = 36
        Me.TriggerBtn.Text = "TRG"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(160, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 16)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "Trigger Level(1-4094)"
        '
        'TriggerLevel
        '
        Me.TriggerLevel.Location = New System.Drawing.Point(304, 56)
        Me.TriggerLevel.Name = "TriggerLevel"
        Me.TriggerLevel.TabIndex = 38
        Me.TriggerLevel.Text = "TextBox1"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(160, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 16)
        Me.Label5.TabIndex = 39
        Me.Label5.Text = "Trigger Ch."
        '
        'TriggerCh
        '
        Me.TriggerCh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TriggerCh.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16"})
        Me.TriggerCh.Location = New System.Drawing.Point(304, 96)
        Me.TriggerCh.Name = "TriggerCh"
        Me.TriggerCh.Size = New System.Drawing.Size(80, 20)
        Me.TriggerCh.TabIndex = 40
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(160, 152)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 16)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "Clock Select"
        '
        'ClkSel1
        '
        Me.ClkSel1.Location = New System.Drawing.Point(304, 152)
        Me.ClkSel1.Name = "ClkSel1"
        Me.ClkSel1.Size = New System.Drawing.Size(80, 16)
        Me.ClkSel1.TabIndex = 42
        Me.ClkSel1.Text = "Internal"
        '
        'ClkSel2
        '
        Me.ClkSel2.Location = New System.Drawing.Point(392, 152)
        Me.ClkSel2.Name = "ClkSel2"
        Me.ClkSel2.Size = New System.Drawing.Size(80, 16)
        Me.ClkSel2.TabIndex = 43
        Me.ClkSel2.Text = "External"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(160, 192)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 23)
        Me.Label7.TabIndex = 44
        Me.Label7.Text = "Clock Inteval (10-16777215)"
        '
        'ClockInterval
        '
        Me.ClockInterval.Location = New System.Drawing.Point(304, 192)
        Me.ClockInterval.Name = "ClockInterval"
        Me.ClockInterval.Size = New System.Drawing.Size(152, 19)
        Me.ClockInterval.TabIndex = 45
        Me.ClockInterval.Text = "TextBox2"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(160, 240)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 46
        Me.Label8.Text = "Pre-Trigger Leng. (0-10000000)"
        '
        'PreTriggerLen
        '
        Me.PreTriggerLen.Location = New System.Drawing.Point(304, 240)
        Me.PreTriggerLen.Name = "PreTriggerLen"
        Me.PreTriggerLen.Size = New System.Drawing.Size(152, 19)
        Me.PreTriggerLen.TabIndex = 47
        Me.PreTriggerLen.Text = "TextBox3"
        '
        'LimitLen
        '
        Me.LimitLen.Location = New System.Drawing.Point(304, 296)
        Me.LimitLen.Name = "LimitLen"
        Me.LimitLen.Size = New System.Drawing.Size(152, 19)
        Me.LimitLen.TabIndex = 49
        Me.LimitLen.Text = "TextBox4"
        '
        'StartBtn
        '
        Me.StartBtn.Location = New System.Drawing.Point(160, 336)
        Me.StartBtn.Name = "StartBtn"
        Me.StartBtn.Size = New System.Drawing.Size(136, 32)
        Me.StartBtn.TabIndex = 50
        Me.StartBtn.Text = "Start"
        '
        'StopBtn
        '
        Me.StopBtn.Location = New System.Drawing.Point(320, 336)
        Me.StopBtn.Name = "StopBtn"
        Me.StopBtn.Size = New System.Drawing.Size(136, 32)
        Me.StopBtn.TabIndex = 51
        Me.StopBtn.Text = "Stop"
        '
        'StatusView
        '
        Me.StatusView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.StatusView.Location = New System.Drawing.Point(160, 376)
        Me.StatusView.Name = "StatusView"
        Me.StatusView.Size = New System.Drawing.Size(296, 40)
        Me.StatusView.TabIndex = 52
        Me.StatusView.Text = "Label9"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(16, 448)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 16)
        Me.Label10.TabIndex = 53
        Me.Label10.Text = "ID"
        '
        'IdSel
        '
        Me.IdSel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IdSel.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.IdSel.Location = New System.Drawing.Point(56, 448)
        Me.IdSel.Name = "IdSel"
        Me.IdSel.Size = New System.Drawing.Size(56, 20)
        Me.IdSel.TabIndex = 54
        '
        'OpenBtn
        '
        Me.OpenBtn.Location = New System.Drawing.Point(144, 440)
        Me.OpenBtn.Name = "OpenBtn"
        Me.OpenBtn.Size = New System.Drawing.Size(104, 32)
        Me.OpenBtn.TabIndex = 55
        Me.OpenBtn.Text = "Open"
        '
        'CloseBtn
        '
        Me.CloseBtn.Location = New System.Drawing.Point(272, 440)
        Me.CloseBtn.Name = "CloseBtn"
        Me.CloseBtn.Size = New System.Drawing.Size(104, 32)
        Me.CloseBtn.TabIndex = 56
        Me.CloseBtn.Text = "Close"
        '
        'Timer1
        '
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.FileName = "doc1"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(160, 296)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(120, 16)
        Me.Label9.TabIndex = 57
        Me.Label9.Text = "Save Leng. Limit"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(504, 486)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label9, Me.CloseBtn, Me.OpenBtn, Me.IdSel, Me.Label10, Me.StatusView, Me.StopBtn, Me.StartBtn, Me.LimitLen, Me.PreTriggerLen, Me.Label8, Me.ClockInterval, Me.Label7, Me.ClkSel2, Me.ClkSel1, Me.Label6, Me.TriggerCh, Me.Label5, Me.TriggerLevel, Me.Label4, Me.TriggerBtn, Me.TriggerTypeSel, Me.Label3, Me.RangeSel16, Me.ChChk16, Me.RangeSel15, Me.ChChk15, Me.RangeSel14, Me.ChChk14, Me.RangeSel13, Me.ChChk13, Me.RangeSel12, Me.ChChk12, Me.RangeSel11, Me.ChChk11, Me.RangeSel10, Me.ChChk10, Me.RangeSel9, Me.ChChk9, Me.RangeSel8, Me.ChChk8, Me.RangeSel7, Me.ChChk7, Me.RangeSel6, Me.ChChk6, Me.RangeSel5, Me.ChChk5, Me.RangeSel4, Me.ChChk4, Me.RangeSel3, Me.ChChk3, Me.RangeSel2, Me.ChChk2, Me.RangeSel1, Me.ChChk1, Me.Label2, Me.Label1})
        Me.Name = "Form1"
        Me.Text = "TUSB-1612ADSM-S Sample Program"
        Me.ResumeLayout(False)

    End Sub

End Class
