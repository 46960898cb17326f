Imports System.IO
Imports System.Net.Sockets

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives Form1 as a user would, with the stand-in for the CANopen master module under it.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' The master on slot 0 binds this port plus the slot number, so frames sent to this port reach
    ''' slot 0's bus. The constructor sets CAN_BUS_PORT before the form starts any master.
    ''' </summary>
    Private Const Port As Integer = 47300
    Private ReadOnly Form As Form1

    Public Sub New()
        Environment.SetEnvironmentVariable("CAN_BUS_PORT", Port.ToString())
        ' Installing this context before the form exists means any handler installed on this
        ' thread captures it, so EMCY and NMT error callbacks are posted here and run only while
        ' WaitFor or DoEvents pumps messages.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Form = New Form1()
        Form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Close()
    End Sub

    ' Pumps messages until the condition holds or three seconds pass.
    Private Shared Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        Dim until As Date = Now.AddSeconds(3)
        ' Or evaluates both sides, so the condition is checked on every pass; the final call tells
        ' the caller whether it held when time ran out.
        Do Until condition() Or Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return condition()
    End Function

    ' Clicks the button and closes any box it opens; tells whether one opened.
    Private Shared Function ClickClosingBox(ByVal button As Button) As Boolean
        Dim boxSeen As Boolean = False
        ' A Windows Forms timer ticks on this thread, and only while a modal box pumps messages
        ' during PerformClick, closing every open form other than Form1 each 100 ms.
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                        If Not TypeOf box Is Form1 Then boxSeen = True : box.Close()
                                    Next
                                End Sub
        closer.Start()
        ' This returns only once any box it opened is closed; if none opens, the timer is disposed
        ' before it ever ticks, so boxSeen stays False.
        button.PerformClick()
        closer.Dispose()
        Return boxSeen
    End Function

    Private Shared Sub SendFrame(ByVal ParamArray frame() As Byte)
        Using bus As New UdpClient()
            ' Each datagram is one frame, starting with the COB-ID high byte first, sent to slot
            ' 0's bus.
            bus.Send(frame, frame.Length, "127.0.0.1", Port)
        End Using
    End Sub

    Private Sub StartMasterWithNode()
        Form.Btn_Initial.PerformClick()
        Form.Btn_AddNode.PerformClick()
        ' An enabled Remove button shows the master now lists the node.
        Assert.True(Form.Btn_Remove.Enabled)
    End Sub

    <Fact>
    Public Sub InitialMasterThenShutdownSwitchesTheControls()
        Form.Btn_Initial.PerformClick()
        Assert.False(Form.Btn_Initial.Visible)
        Assert.False(Form.Combo_Slot.Enabled)
        Assert.True(Form.Combo_Node.Enabled)
        Assert.True(Form.Btn_AddNode.Enabled)

        Form.Btn_Shutdown.PerformClick()
        Assert.True(Form.Btn_Initial.Visible)
        Assert.True(Form.Combo_Slot.Enabled)
        Assert.False(Form.Btn_Shutdown.Enabled)
        Assert.False(Form.Btn_AddNode.Enabled)
    End Sub

    <Fact>
    Public Sub AddNodeThenRemoveNode()
        StartMasterWithNode()
        Assert.False(Form.Btn_AddNode.Visible)
        Assert.True(Form.Btn_SetState.Enabled)
        Assert.False(Form.Combo_Node.Enabled)

        Form.Btn_Remove.PerformClick()
        Assert.True(Form.Btn_AddNode.Visible)
        Assert.True(Form.Combo_Node.Enabled)
        Assert.False(Form.Btn_Remove.Enabled)
        Assert.False(Form.Btn_SetState.Enabled)
    End Sub

    <Fact>
    Public Sub RemovingANodeNeverAddedShowsAnErrorAndChangesNothing()
        StartMasterWithNode()
        ' Index 1 picks a node the master does not list, so the remove call is refused and the
        ' form shows a box.
        Form.Combo_Node.SelectedIndex = 1

        Assert.True(ClickClosingBox(Form.Btn_Remove))
        Assert.True(Form.Btn_Remove.Enabled)
        Assert.False(Form.Btn_AddNode.Visible)
    End Sub

    <Fact>
    Public Sub EmcyFromAListedNodeShowsInTheListAndOneFromAnotherNodeDoesNot()
        StartMasterWithNode()
        ' COB-ID 0x082 is an emergency from unlisted node 2, which the listener drops; 0x081 comes
        ' from node 1 with three data bytes, padded to eight with zeros.
        SendFrame(&H0, &H82, &H99)
        SendFrame(&H0, &H81, &H10, &H20, &HA)

        Assert.True(WaitFor(Function() Form.List_EMCY.Items.Count > 0))
        Assert.Equal("EMCY: 10 20 0A 00 00 00 00 00 ", Form.List_EMCY.Items(0))
        Assert.Equal(1, Form.List_EMCY.Items.Count)
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheList()
        StartMasterWithNode()
        Form.List_EMCY.Items.Add("EMCY: 01 00 00 00 00 00 00 00 ")
        Form.Btn_Clear.PerformClick()
        Assert.Equal(0, Form.List_EMCY.Items.Count)
    End Sub

    <Fact>
    Public Sub SetStateSendsTheNmtCommandAndRefusesANodeNotListed()
        StartMasterWithNode()
        Dim console As TextWriter = System.Console.Out
        Dim bus As New StringWriter()
        System.Console.SetOut(bus)
        Try
            ' The expected frame is COB-ID 000 with the state byte 02, then node 01.
            Form.Combo_State.SelectedIndex = 1
            Assert.True(ClickClosingBox(Form.Btn_SetState))
            Assert.Contains("Slot 0 COB-ID 000 Data 02 01", bus.ToString())

            Form.Combo_Node.SelectedIndex = 1
            Assert.True(ClickClosingBox(Form.Btn_SetState))
            ' For an unlisted node FindNode refuses before Transmit, so nothing is printed, though
            ' a box still opens.
            Assert.DoesNotContain("Data 02 02", bus.ToString())
        Finally
            System.Console.SetOut(console)
        End Try
    End Sub

    <Fact>
    Public Sub GuardingErrorOnlyWhenTheNodeStaysSilent()
        StartMasterWithNode()
        ' Guard time 100 ms times life time 3 gives a 300 ms guarding wait.
        Form.Text_GuardTime.Text = "100"
        Form.Text_LifeTime.Text = "3"
        Form.Btn_SetGuard.PerformClick()

        ' A 0x701 frame about every 20 ms restarts the 300 ms wait, so no error appears during the
        ' loop; once the frames stop, the wait runs out.
        For i As Integer = 1 To 40
            SendFrame(&H7, &H1, &H5)
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
        Assert.Equal(0, Form.List_EMCY.Items.Count)

        Assert.True(WaitFor(Function() Form.List_EMCY.Items.Count > 0))
        Assert.Equal("Node  1 Guarding Error", Form.List_EMCY.Items(0))
    End Sub

    <Fact>
    Public Sub HeartbeatErrorOnceWhenTheNodeStaysSilent()
        StartMasterWithNode()
        ' The heartbeat wait is one-shot, so with no 0x701 frames it fires once after 100 ms; the
        ' three-second WaitFor below shows no second entry follows.
        Form.Text_Consumer.Text = "100"
        Form.Btn_SetHeartbeat.PerformClick()

        Assert.True(WaitFor(Function() Form.List_EMCY.Items.Count > 0))
        Assert.Equal("Node  1 Heartbeat Error", Form.List_EMCY.Items(0))
        Assert.False(WaitFor(Function() Form.List_EMCY.Items.Count > 1))
    End Sub

    <Fact>
    Public Sub GuardTimeKeepsOnlyTheLeadingNumber()
        Form.Text_GuardTime.Text = "12a"
        Assert.Equal(" 12", Form.Text_GuardTime.Text)

        ' Typed digits go in at the caret.
        Form.Text_GuardTime.Text = ""
        Form.Text_GuardTime.SelectedText = "3"
        Form.Text_GuardTime.SelectedText = "4"
        Assert.Equal(" 34", Form.Text_GuardTime.Text)
    End Sub
End Class
