<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Btn_AddNode = New System.Windows.Forms.Button
        Me.Btn_Remove = New System.Windows.Forms.Button
        Me.Btn_Initial = New System.Windows.Forms.Button
        Me.Btn_Shutdown = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Combo_Node = New System.Windows.Forms.ComboBox
        Me.Combo_Baud = New System.Windows.Forms.ComboBox
        Me.Combo_Slot = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Combo_State = New System.Windows.Forms.ComboBox
        Me.Btn_SetState = New System.Windows.Forms.Button
        Me.Text_GuardTime = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Text_LifeTime = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Text_Heartbeat = New System.Windows.Forms.TextBox
        Me.Text_Consumer = New System.Windows.Forms.TextBox
        Me.Btn_SetGuard = New System.Windows.Forms.Button
        Me.Btn_SetHeartbeat = New System.Windows.Forms.Button
        Me.List_EMCY = New System.Windows.Forms.ListBox
        Me.Btn_Clear = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Btn_AddNode
        '
        Me.Btn_AddNode.Location = New System.Drawing.Point(230, 70)
        Me.Btn_AddNode.Name = "Btn_AddNode"
        Me.Btn_AddNode.Size = New System.Drawing.Size(106, 23)
        Me.Btn_AddNode.TabIndex = 11
        Me.Btn_AddNode.Text = "Add Node"
        '
        'Btn_Remove
        '
        Me.Btn_Remove.Location = New System.Drawing.Point(230, 70)
        Me.Btn_Remove.Name = "Btn_Remove"
        Me.Btn_Remove.Size = New System.Drawing.Size(106, 23)
        Me.Btn_Remove.TabIndex = 13
        Me.Btn_Remove.Text = "Remove Node"
        '
        'Btn_Initial
        '
        Me.Btn_Initial.Location = New System.Drawing.Point(230, 41)
        Me.Btn_Initial.Name = "Btn_Initial"
        Me.Btn_Initial.Size = New System.Drawing.Size(106, 23)
        Me.Btn_Initial.TabIndex = 12
        Me.Btn_Initial.Text = "Initial Master"
        '
        'Btn_Shutdown
        '
        Me.Btn_Shutdown.Location = New System.Drawing.Point(230, 41)
        Me.Btn_Shutdown.Name = "Btn_Shutdown"
        Me.Btn_Shutdown.Size = New System.Drawing.Size(106, 23)
        Me.Btn_Shutdown.TabIndex = 14
        Me.Btn_Shutdown.Text = "Shutdown"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(13, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 19)
        Me.Label3.Text = "Node ID"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(13, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 19)
        Me.Label2.Text = "Baud Rate"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(13, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 19)
        Me.Label1.Text = "Slot No."
        '
        'Combo_Node
        '
        Me.Combo_Node.Items.Add("    1")
        Me.Combo_Node.Items.Add("    2")
        Me.Combo_Node.Items.Add("    3")
        Me.Combo_Node.Items.Add("    4")
        Me.Combo_Node.Items.Add("    5")
        Me.Combo_Node.Items.Add("    6")
        Me.Combo_Node.Items.Add("    7")
        Me.Combo_Node.Items.Add("    8")
        Me.Combo_Node.Items.Add("    9")
        Me.Combo_Node.Items.Add("  10")
        Me.Combo_Node.Items.Add("  11")
        Me.Combo_Node.Items.Add("  12")
        Me.Combo_Node.Items.Add("  13")
        Me.Combo_Node.Items.Add("  14")
        Me.Combo_Node.Items.Add("  15")
        Me.Combo_Node.Items.Add("  16")
        Me.Combo_Node.Items.Add("  17")
        Me.Combo_Node.Items.Add("  18")
        Me.Combo_Node.Items.Add("  19")
        Me.Combo_Node.Items.Add("  20")
        Me.Combo_Node.Items.Add("  21")
        Me.Combo_Node.Items.Add("  22")
        Me.Combo_Node.Items.Add("  23")
        Me.Combo_Node.Items.Add("  24")
        Me.Combo_Node.Items.Add("  25")
        Me.Combo_Node.Items.Add("  26")
        Me.Combo_Node.Items.Add("  27")
        Me.Combo_Node.Items.Add("  28")
        Me.Combo_Node.Items.Add("  29")
        Me.Combo_Node.Items.Add("  30")
        Me.Combo_Node.Items.Add("  31")
        Me.Combo_Node.Items.Add("  32")
        Me.Combo_Node.Items.Add("  33")
        Me.Combo_Node.Items.Add("  34")
        Me.Combo_Node.Items.Add("  35")
        Me.Combo_Node.Items.Add("  36")
        Me.Combo_Node.Items.Add("  37")
        Me.Combo_Node.Items.Add("  38")
        Me.Combo_Node.Items.Add("  39")
        Me.Combo_Node.Items.Add("  40")
        Me.Combo_Node.Items.Add("  41")
        Me.Combo_Node.Items.Add("  42")
        Me.Combo_Node.Items.Add("  43")
        Me.Combo_Node.Items.Add("  44")
        Me.Combo_Node.Items.Add("  45")
        Me.Combo_Node.Items.Add("  46")
        Me.Combo_Node.Items.Add("  47")
        Me.Combo_Node.Items.Add("  48")
        Me.Combo_Node.Items.Add("  49")
        Me.Combo_Node.Items.Add("  50")
        Me.Combo_Node.Items.Add("  51")
        Me.Combo_Node.Items.Add("  52")
        Me.Combo_Node.Items.Add("  53")
        Me.Combo_Node.Items.Add("  54")
        Me.Combo_Node.Items.Add("  55")
        Me.Combo_Node.Items.Add("  56")
        Me.Combo_Node.Items.Add("  57")
        Me.Combo_Node.Items.Add("  58")
        Me.Combo_Node.Items.Add("  59")
        Me.Combo_Node.Items.Add("  60")
        Me.Combo_Node.Items.Add("  61")
        Me.Combo_Node.Items.Add("  62")
        Me.Combo_Node.Items.Add("  63")
        Me.Combo_Node.Items.Add("  64")
        Me.Combo_Node.Items.Add("  65")
        Me.Combo_Node.Items.Add("  66")
        Me.Combo_Node.Items.Add("  67")
        Me.Combo_Node.Items.Add("  68")
        Me.Combo_Node.Items.Add("  69")
        Me.Combo_Node.Items.Add("  70")
        Me.Combo_Node.Items.Add("  71")
        Me.Combo_Node.Items.Add("  72")
        Me.Combo_Node.Items.Add("  73")
        Me.Combo_Node.Items.Add("  74")
        Me.Combo_Node.Items.Add("  75")
        Me.Combo_Node.Items.Add("  76")
        Me.Combo_Node.Items.Add("  77")
        Me.Combo_Node.Items.Add("  78")
        Me.Combo_Node.Items.Add("  79")
        Me.Combo_Node.Items.Add("  80")
        Me.Combo_Node.Items.Add("  81")
        Me.Combo_Node.Items.Add("  82")
        Me.Combo_Node.Items.Add("  83")
        Me.Combo_Node.Items.Add("  84")
        Me.Combo_Node.Items.Add("  85")
        Me.Combo_Node.Items.Add("  86")
        Me.Combo_Node.Items.Add("  87")
        Me.Combo_Node.Items.Add("  88")
        Me.Combo_Node.Items.Add("  89")
        Me.Combo_Node.Items.Add("  90")
        Me.Combo_Node.Items.Add("  91")
        Me.Combo_Node.Items.Add("  92")
        Me.Combo_Node.Items.Add("  93")
        Me.Combo_Node.Items.Add("  94")
        Me.Combo_Node.Items.Add("  95")
        Me.Combo_Node.Items.Add("  96")
        Me.Combo_Node.Items.Add("  97")
        Me.Combo_Node.Items.Add("  98")
        Me.Combo_Node.Items.Add("  99")
        Me.Combo_Node.Items.Add("100")
        Me.Combo_Node.Items.Add("101")
        Me.Combo_Node.Items.Add("102")
        Me.Combo_Node.Items.Add("103")
        Me.Combo_Node.Items.Add("104")
        Me.Combo_Node.Items.Add("105")
        Me.Combo_Node.Items.Add("106")
        Me.Combo_Node.Items.Add("107")
        Me.Combo_Node.Items.Add("108")
        Me.Combo_Node.Items.Add("109")
        Me.Combo_Node.Items.Add("110")
        Me.Combo_Node.Items.Add("111")
        Me.Combo_Node.Items.Add("112")
        Me.Combo_Node.Items.Add("113")
        Me.Combo_Node.Items.Add("114")
        Me.Combo_Node.Items.Add("115")
        Me.Combo_Node.Items.Add("116")
        Me.Combo_Node.Items.Add("117")
        Me.Combo_Node.Items.Add("118")
        Me.Combo_Node.Items.Add("119")
        Me.Combo_Node.Items.Add("120")
        Me.Combo_Node.Items.Add("121")
        Me.Combo_Node.Items.Add("122")
        Me.Combo_Node.Items.Add("123")
        Me.Combo_Node.Items.Add("124")
        Me.Combo_Node.Items.Add("125")
        Me.Combo_Node.Items.Add("126")
        Me.Combo_Node.Items.Add("127")
        Me.Combo_Node.Location = New System.Drawing.Point(88, 70)
        Me.Combo_Node.Name = "Combo_Node"
        Me.Combo_Node.Size = New System.Drawing.Size(126, 23)
        Me.Combo_Node.TabIndex = 8
        '
        'Combo_Baud
        '
        Me.Combo_Baud.Items.Add("    10 kbps")
        Me.Combo_Baud.Items.Add("    20 kbps")
        Me.Combo_Baud.Items.Add("    50 kbps")
        Me.Combo_Baud.Items.Add("  125 kbps")
        Me.Combo_Baud.Items.Add("  250 kbps")
        Me.Combo_Baud.Items.Add("  500 kbps")
        Me.Combo_Baud.Items.Add("  800 kbps")
        Me.Combo_Baud.Items.Add("1000 kbps")
        Me.Combo_Baud.Location = New System.Drawing.Point(88, 41)
        Me.Combo_Baud.Name = "Combo_Baud"
        Me.Combo_Baud.Size = New System.Drawing.Size(126, 23)
        Me.Combo_Baud.TabIndex = 9
        '
        'Combo_Slot
        '
        Me.Combo_Slot.Items.Add("0")
        Me.Combo_Slot.Items.Add("1")
        Me.Combo_Slot.Items.Add("2")
        Me.Combo_Slot.Items.Add("3")
        Me.Combo_Slot.Items.Add("4")
        Me.Combo_Slot.Items.Add("5")
        Me.Combo_Slot.Items.Add("6")
        Me.Combo_Slot.Items.Add("7")
        Me.Combo_Slot.Location = New System.Drawing.Point(88, 12)
        Me.Combo_Slot.Name = "Combo_Slot"
        Me.Combo_Slot.Size = New System.Drawing.Size(126, 23)
        Me.Combo_Slot.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(11, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 19)
        Me.Label4.Text = "Node State"
        '
        'Combo_State
        '
        Me.Combo_State.Items.Add("    1")
        Me.Combo_State.Items.Add("    2")
        Me.Combo_State.Items.Add("    3")
        Me.Combo_State.Items.Add("    4")
        Me.Combo_State.Items.Add("    5")
        Me.Combo_State.Items.Add("    6")
        Me.Combo_State.Items.Add("    7")
        Me.Combo_State.Items.Add("    8")
        Me.Combo_State.Items.Add("    9")
        Me.Combo_State.Items.Add("  10")
        Me.Combo_State.Items.Add("  11")
        Me.Combo_State.Items.Add("  12")
        Me.Combo_State.Items.Add("  13")
        Me.Combo_State.Items.Add("  14")
        Me.Combo_State.Items.Add("  15")
        Me.Combo_State.Items.Add("  16")
        Me.Combo_State.Items.Add("  17")
        Me.Combo_State.Items.Add("  18")
        Me.Combo_State.Items.Add("  19")
        Me.Combo_State.Items.Add("  20")
        Me.Combo_State.Items.Add("  21")
        Me.Combo_State.Items.Add("  22")
        Me.Combo_State.Items.Add("  23")
        Me.Combo_State.Items.Add("  24")
        Me.Combo_State.Items.Add("  25")
        Me.Combo_State.Items.Add("  26")
        Me.Combo_State.Items.Add("  27")
        Me.Combo_State.Items.Add("  28")
        Me.Combo_State.Items.Add("  29")
        Me.Combo_State.Items.Add("  30")
        Me.Combo_State.Items.Add("  31")
        Me.Combo_State.Items.Add("  32")
        Me.Combo_State.Items.Add("  33")
        Me.Combo_State.Items.Add("  34")
        Me.Combo_State.Items.Add("  35")
        Me.Combo_State.Items.Add("  36")
        Me.Combo_State.Items.Add("  37")
        Me.Combo_State.Items.Add("  38")
        Me.Combo_State.Items.Add("  39")
        Me.Combo_State.Items.Add("  40")
        Me.Combo_State.Items.Add("  41")
        Me.Combo_State.Items.Add("  42")
        Me.Combo_State.Items.Add("  43")
        Me.Combo_State.Items.Add("  44")
        Me.Combo_State.Items.Add("  45")
        Me.Combo_State.Items.Add("  46")
        Me.Combo_State.Items.Add("  47")
        Me.Combo_State.Items.Add("  48")
        Me.Combo_State.Items.Add("  49")
        Me.Combo_State.Items.Add("  50")
        Me.Combo_State.Items.Add("  51")
        Me.Combo_State.Items.Add("  52")
        Me.Combo_State.Items.Add("  53")
        Me.Combo_State.Items.Add("  54")
        Me.Combo_State.Items.Add("  55")
        Me.Combo_State.Items.Add("  56")
        Me.Combo_State.Items.Add("  57")
        Me.Combo_State.Items.Add("  58")
        Me.Combo_State.Items.Add("  59")
        Me.Combo_State.Items.Add("  60")
        Me.Combo_State.Items.Add("  61")
        Me.Combo_State.Items.Add("  62")
        Me.Combo_State.Items.Add("  63")
        Me.Combo_State.Items.Add("  64")
        Me.Combo_State.Items.Add("  65")
        Me.Combo_State.Items.Add("  66")
        Me.Combo_State.Items.Add("  67")
        Me.Combo_State.Items.Add("  68")
        Me.Combo_State.Items.Add("  69")
        Me.Combo_State.Items.Add("  70")
        Me.Combo_State.Items.Add("  71")
        Me.Combo_State.Items.Add("  72")
        Me.Combo_State.Items.Add("  73")
        Me.Combo_State.Items.Add("  74")
        Me.Combo_State.Items.Add("  75")
        Me.Combo_State.Items.Add("  76")
        Me.Combo_State.Items.Add("  77")
        Me.Combo_State.Items.Add("  78")
        Me.Combo_State.Items.Add("  79")
        Me.Combo_State.Items.Add("  80")
        Me.Combo_State.Items.Add("  81")
        Me.Combo_State.Items.Add("  82")
        Me.Combo_State.Items.Add("  83")
        Me.Combo_State.Items.Add("  84")
        Me.Combo_State.Items.Add("  85")
        Me.Combo_State.Items.Add("  86")
        Me.Combo_State.Items.Add("  87")
        Me.Combo_State.Items.Add("  88")
        Me.Combo_State.Items.Add("  89")
        Me.Combo_State.Items.Add("  90")
        Me.Combo_State.Items.Add("  91")
        Me.Combo_State.Items.Add("  92")
        Me.Combo_State.Items.Add("  93")
        Me.Combo_State.Items.Add("  94")
        Me.Combo_State.Items.Add("  95")
        Me.Combo_State.Items.Add("  96")
        Me.Combo_State.Items.Add("  97")
        Me.Combo_State.Items.Add("  98")
        Me.Combo_State.Items.Add("  99")
        Me.Combo_State.Items.Add("100")
        Me.Combo_State.Items.Add("101")
        Me.Combo_State.Items.Add("102")
        Me.Combo_State.Items.Add("103")
        Me.Combo_State.Items.Add("104")
        Me.Combo_State.Items.Add("105")
        Me.Combo_State.Items.Add("106")
        Me.Combo_State.Items.Add("107")
        Me.Combo_State.Items.Add("108")
        Me.Combo_State.Items.Add("109")
        Me.Combo_State.Items.Add("110")
        Me.Combo_State.Items.Add("111")
        Me.Combo_State.Items.Add("112")
        Me.Combo_State.Items.Add("113")
        Me.Combo_State.Items.Add("114")
        Me.Combo_State.Items.Add("115")
        Me.Combo_State.Items.Add("116")
        Me.Combo_State.Items.Add("117")
        Me.Combo_State.Items.Add("118")
        Me.Combo_State.Items.Add("119")
        Me.Combo_State.Items.Add("120")
        Me.Combo_State.Items.Add("121")
        Me.Combo_State.Items.Add("122")
        Me.Combo_State.Items.Add("123")
        Me.Combo_State.Items.Add("124")
        Me.Combo_State.Items.Add("125")
        Me.Combo_State.Items.Add("126")
        Me.Combo_State.Items.Add("127")
        Me.Combo_State.Location = New System.Drawing.Point(88, 101)
        Me.Combo_State.Name = "Combo_State"
        Me.Combo_State.Size = New System.Drawing.Size(126, 23)
        Me.Combo_State.TabIndex = 19
        '
        'Btn_SetState
        '
        Me.Btn_SetState.Location = New System.Drawing.Point(230, 101)
        Me.Btn_SetState.Name = "Btn_SetState"
        Me.Btn_SetState.Size = New System.Drawing.Size(106, 23)
        Me.Btn_SetState.TabIndex = 11
        Me.Btn_SetState.Text = "Set State"
        '
        'Text_GuardTime
        '
        Me.Text_GuardTime.Location = New System.Drawing.Point(13, 148)
        Me.Text_GuardTime.MaxLength = 5
        Me.Text_GuardTime.Name = "Text_GuardTime"
        Me.Text_GuardTime.Size = New System.Drawing.Size(91, 23)
        Me.Text_GuardTime.TabIndex = 20
        Me.Text_GuardTime.Text = "1000"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(13, 131)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(127, 19)
        Me.Label5.Text = "Guarding Time (ms)"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(142, 131)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 19)
        Me.Label6.Text = "Life Time"
        '
        'Text_LifeTime
        '
        Me.Text_LifeTime.Location = New System.Drawing.Point(123, 148)
        Me.Text_LifeTime.MaxLength = 3
        Me.Text_LifeTime.Name = "Text_LifeTime"
        Me.Text_LifeTime.Size = New System.Drawing.Size(91, 23)
        Me.Text_LifeTime.TabIndex = 20
        Me.Text_LifeTime.Text = "2"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(13, 177)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 19)
        Me.Label7.Text = "Heartbeat (ms)"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(123, 177)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(101, 19)
        Me.Label8.Text = "Consumer (ms)"
        '
        'Text_Heartbeat
        '
        Me.Text_Heartbeat.Location = New System.Drawing.Point(13, 194)
        Me.Text_Heartbeat.MaxLength = 5
        Me.Text_Heartbeat.Name = "Text_Heartbeat"
        Me.Text_Heartbeat.Size = New System.Drawing.Size(91, 23)
        Me.Text_Heartbeat.TabIndex = 20
        Me.Text_Heartbeat.Text = "1000"
        '
        'Text_Consumer
        '
        Me.Text_Consumer.Location = New System.Drawing.Point(123, 194)
        Me.Text_Consumer.MaxLength = 5
        Me.Text_Consumer.Name = "Text_Consumer"
        Me.Text_Consumer.Size = New System.Drawing.Size(91, 23)
        Me.Text_Consumer.TabIndex = 20
        Me.Text_Consumer.Text = "2500"
        '
        'Btn_SetGuard
        '
        Me.Btn_SetGuard.Location = New System.Drawing.Point(230, 148)
        Me.Btn_SetGuard.Name = "Btn_SetGuard"
        Me.Btn_SetGuard.Size = New System.Drawing.Size(106, 23)
        Me.Btn_SetGuard.TabIndex = 11
        Me.Btn_SetGuard.Text = "Set Guarding"
        '
        'Btn_SetHeartbeat
        '
        Me.Btn_SetHeartbeat.Location = New System.Drawing.Point(230, 194)
        Me.Btn_SetHeartbeat.Name = "Btn_SetHeartbeat"
        Me.Btn_SetHeartbeat.Size = New System.Drawing.Size(106, 23)
        Me.Btn_SetHeartbeat.TabIndex = 11
        Me.Btn_SetHeartbeat.Text = "Set Heartbeat"
        '
        'List_EMCY
        '
        Me.List_EMCY.Location = New System.Drawing.Point(13, 224)
        Me.List_EMCY.Name = "List_EMCY"
        Me.List_EMCY.Size = New System.Drawing.Size(323, 82)
        Me.List_EMCY.TabIndex = 25
        '
        'Btn_Clear
        '
        Me.Btn_Clear.Location = New System.Drawing.Point(230, 307)
        Me.Btn_Clear.Name = "Btn_Clear"
        Me.Btn_Clear.Size = New System.Drawing.Size(106, 23)
        Me.Btn_Clear.TabIndex = 11
        Me.Btn_Clear.Text = "Clear"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(356, 332)
        Me.Controls.Add(Me.List_EMCY)
        Me.Controls.Add(Me.Text_Consumer)
        Me.Controls.Add(Me.Text_Heartbeat)
        Me.Controls.Add(Me.Text_LifeTime)
        Me.Controls.Add(Me.Text_GuardTime)
        Me.Controls.Add(Me.Combo_State)
        Me.Controls.Add(Me.Btn_Clear)
        Me.Controls.Add(Me.Btn_SetHeartbeat)
        Me.Controls.Add(Me.Btn_SetGuard)
        Me.Controls.Add(Me.Btn_SetState)
        Me.Controls.Add(Me.Btn_AddNode)
        Me.Controls.Add(Me.Btn_Remove)
        Me.Controls.Add(Me.Btn_Initial)
        Me.Controls.Add(Me.Btn_Shutdown)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Combo_Node)
        Me.Controls.Add(Me.Combo_Baud)
        Me.Controls.Add(Me.Combo_Slot)
        Me.Name = "Form1"
        Me.Text = "NMT_Protocol"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Btn_AddNode As System.Windows.Forms.Button
    Friend WithEvents Btn_Remove As System.Windows.Forms.Button
    Friend WithEvents Btn_Initial As System.Windows.Forms.Button
    Friend WithEvents Btn_Shutdown As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Combo_Node As System.Windows.Forms.ComboBox
    Friend WithEvents Combo_Baud As System.Windows.Forms.ComboBox
    Friend WithEvents Combo_Slot As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Combo_State As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_SetState As System.Windows.Forms.Button
    Friend WithEvents Text_GuardTime As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Text_LifeTime As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Text_Heartbeat As System.Windows.Forms.TextBox
    Friend WithEvents Text_Consumer As System.Windows.Forms.TextBox
    Friend WithEvents Btn_SetGuard As System.Windows.Forms.Button
    Friend WithEvents Btn_SetHeartbeat As System.Windows.Forms.Button
    Friend WithEvents List_EMCY As System.Windows.Forms.ListBox
    Friend WithEvents Btn_Clear As System.Windows.Forms.Button

End Class
