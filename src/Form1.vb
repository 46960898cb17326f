' Drives one CANopen master board through the I8123W library from a Windows form. The user picks a
' slot and baud, initializes the master, adds a single node, then sends it state commands and
' guarding or heartbeat settings. The combo handlers only copy selections into fields. Each button
' passes those fields to one library call, shows the code when the call returns nonzero, and
' otherwise enables the controls for the next stage. The enable flags keep the order: initialize,
' add node, node commands, remove node, shutdown. The callbacks installed at initialization write
' lines to List_EMCY.
Imports I8123W_Net.I8123W
Public Class Form1
    ''' <summary>
    ''' Selections stored by the combo handlers and read by the library calls. SLOT and BAUD are raw
    ''' combo indexes, and NODE is the index plus one.
    ''' </summary>
    Private SLOT As Byte
    Private BAUD As Byte
    Private NODE As Byte
    Private STA As Byte
    Private STA_Str As String
    ''' <summary>
    ''' Passed as the third argument of I8123_AddNode_List and set only from the baud index.
    ''' </summary>
    Private DelayTime As UShort
    ''' <summary>
    ''' Holds the last library return code. Zero means success; any nonzero value is reported with
    ''' Str, so 3 shows as "Initial Error, =  3".
    ''' </summary>
    Private ret As UShort
    Private errstr As String

    ''' <summary>
    ''' Callback for node errors. Modes 1 and 2 name the error, and any other mode leaves msg empty.
    ''' Node 5 with mode 3 therefore logs "Node  5 ", because Str puts a leading space before
    ''' positive numbers.
    ''' </summary>
    Private Sub NMTErrISR(ByVal SlotNo As Byte, ByVal Node As Byte, ByVal Mode As Byte)
        Dim msg As String = ""

        If Mode = 1 Then msg = "Guarding Error" Else If Mode = 2 Then msg = "Heartbeat Error"
        msg = "Node " & Str(Node) & " " & msg
        List_EMCY.Items.Add(msg)
    End Sub


    ''' <summary>
    ''' Signatures that Btn_Initial_Click wraps the two callbacks in; NMTErrISR and EMCYISR must
    ''' keep matching them.
    ''' </summary>
    Delegate Sub UserNMTErrISR(ByVal SlotNo As Byte, ByVal Node As Byte, ByVal Mode As Byte)
    Delegate Sub UserEMCYISR(ByVal SlotNo As Byte, ByVal Node As Byte, ByVal DLen As Byte, ByRef Data() As Byte)

    Private Sub EMCYISR(ByVal SlotNo As Byte, ByVal Node As Byte, ByVal DLen As Byte, ByRef Data() As Byte)
   
        ' Formats Data(0) to Data(7) as two-digit hex joined by spaces, so bytes 16 and 129 become
        ' "10 81". The array needs at least eight elements, or the indexing throws.
        Dim str As String = "EMCY: " & Data(0).ToString("X2") & " " & Data(1).ToString("X2") & " " & Data(2).ToString("X2") & " " & Data(3).ToString("X2") & " " & Data(4).ToString("X2") & " " & Data(5).ToString("X2") & " " & Data(6).ToString("X2") & " " & Data(7).ToString("X2") & " "

        List_EMCY.Items.Add(str)
    End Sub
    Private Sub Form1_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Shuts down the master on the currently selected slot when the form closes; the return
        ' code is not checked.
        I8123_ShutdownMaster(SLOT)
    End Sub

    ''' <summary>
    ''' Sets defaults that match index 0 of each combo and leaves only slot, baud and Initial
    ''' usable. Setting each SelectedIndex to 0 also fires the handlers below, so DelayTime becomes
    ''' 15 for baud index 0.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    
        SLOT = 0
        BAUD = 0
        NODE = 1
        STA = &H1
        STA_Str = "Operation mode"
        Combo_Slot.Enabled = True
        Combo_Baud.Enabled = True
        Combo_Node.Enabled = False

        Combo_Slot.SelectedIndex = 0
        Combo_Baud.SelectedIndex = 0
        Combo_Node.SelectedIndex = 0

        Btn_Initial.Enabled = True
        Btn_Shutdown.Enabled = False
        Btn_AddNode.Enabled = False
        Btn_Remove.Enabled = False
    End Sub

    Private Sub Combo_Slot_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_Slot.SelectedIndexChanged

        SLOT = Combo_Slot.SelectedIndex
    End Sub

    Private Sub Combo_Baud_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_Baud.SelectedIndexChanged
        BAUD = Combo_Baud.SelectedIndex

        ' Maps the baud index to the delay passed to AddNode: index 2 gives 3, and indexes 5 to 7
        ' give 0. An index above 7 keeps the previous value.
        Select Case BAUD
            Case 0
                DelayTime = 15
            Case 1
                DelayTime = 7
            Case 2
                DelayTime = 3
            Case 3, 4
                DelayTime = 1
            Case 5, 6, 7
                DelayTime = 0
        End Select
    End Sub

    Private Sub Combo_Node_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_Node.SelectedIndexChanged
        ' Node numbers start at 1, so index 0 selects node 1.
        NODE = Combo_Node.SelectedIndex + 1
    End Sub

    Private Sub Combo_State_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_State.SelectedIndexChanged
        ' Pairs each command byte with the text shown after a successful SetNodeState; index 0
        ' matches the defaults set in Form1_Load.
        Select Case Combo_State.SelectedIndex
            Case 0
                STA = &H1
                STA_Str = "Operation mode"
            Case 1
                STA = &H2
                STA_Str = "Stop mode"
            Case 2
                STA = &H80
                STA_Str = "Pre-Operation mode"
            Case 3
                STA = &H81
                STA_Str = "Reset Node"
            Case 4
                STA = &H82
                STA_Str = "Reset Communication"
        End Select
    End Sub

    Private Sub Btn_Initial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Initial.Click
        ' The callbacks are installed only when InitMaster returns 0. Slot and baud are then
        ' locked because the master was opened with those values.
        ret = I8123_InitMaster(SLOT, 0, BAUD)

        If (ret) Then
            errstr = "Initial Error, = " & Str(ret)
            MessageBox.Show(errstr)
        Else
            I8123_InstallNMTErrISR(SLOT, New UserNMTErrISR(AddressOf NMTErrISR))
            I8123_InstallEMCYISR(SLOT, New UserEMCYISR(AddressOf EMCYISR))
            Combo_Slot.Enabled = False
            Combo_Baud.Enabled = False
            Combo_Node.Enabled = True
            Btn_Initial.Enabled = False
            Btn_Initial.Visible = False
            Btn_Shutdown.Enabled = True
            Btn_AddNode.Enabled = True
            Btn_AddNode.Visible = True
        End If

    End Sub

    Private Sub Btn_Shutdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Shutdown.Click
        ' The callbacks are removed only after a successful shutdown. On success every node
        ' control is disabled and the form returns to its state after Form1_Load.
        ret = I8123_ShutdownMaster(SLOT)
        If ret Then
            errstr = "Shutdown Error, = " & Str(ret)
            MessageBox.Show(errstr)
        Else
            I8123_RemoveNMTErrISR(SLOT)
            I8123_RemoveEMCYISR(SLOT)
            Combo_Slot.Enabled = True
            Combo_Baud.Enabled = True
            Combo_Node.Enabled = False
            Btn_Initial.Enabled = True
            Btn_Initial.Visible = True
            Btn_Shutdown.Enabled = False
            Btn_AddNode.Enabled = False
            Btn_AddNode.Visible = True
            Btn_Remove.Enabled = False
            Combo_State.Enabled = False
            Btn_SetState.Enabled = False
            Text_GuardTime.Enabled = False
            Text_LifeTime.Enabled = False
            Btn_SetGuard.Enabled = False
            Text_Heartbeat.Enabled = False
            Text_Consumer.Enabled = False
            Btn_SetHeartbeat.Enabled = False
            Btn_Clear.Enabled = False
        End If
    End Sub

    Private Sub Btn_AddNode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_AddNode.Click
        ' Registers NODE with the baud-dependent DelayTime and a fixed 200. On success the node
        ' combo is locked, so later commands keep targeting the node that was added.
        ret = I8123_AddNode_List(SLOT, NODE, DelayTime, 200)
        If ret Then
            errstr = "AddNode Error, = " & Str(ret)
            MessageBox.Show(errstr)
        Else
            Combo_Node.Enabled = False
            Btn_AddNode.Enabled = False
            Btn_AddNode.Visible = False
            Btn_Remove.Enabled = True
            Combo_State.Enabled = True
            Btn_SetState.Enabled = True
            Text_GuardTime.Enabled = True
            Text_LifeTime.Enabled = True
            Btn_SetGuard.Enabled = True
            Text_Heartbeat.Enabled = True
            Text_Consumer.Enabled = True
            Btn_SetHeartbeat.Enabled = True
            Btn_Clear.Enabled = True
        End If
    End Sub

    Private Sub Btn_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Remove.Click
        ' Acts on the node Combo_Node selects, which is locked from Add Node until the node is removed.
        ret = I8123_RemoveNode(SLOT, NODE)
        If ret Then
            errstr = "RemoveNode Error, = " & Str(ret)
            MessageBox.Show(errstr)
        Else

            ' Undoes the control changes made by Btn_AddNode_Click so that another node can be
            ' chosen.
            Combo_Node.Enabled = True
            Btn_Remove.Enabled = False
            Btn_AddNode.Enabled = True
            Btn_AddNode.Visible = True
            Combo_State.Enabled = False
            Btn_SetState.Enabled = False
            Text_GuardTime.Enabled = False
            Text_LifeTime.Enabled = False
            Btn_SetGuard.Enabled = False
            Text_Heartbeat.Enabled = False
            Text_Consumer.Enabled = False
            Btn_SetHeartbeat.Enabled = False
            Btn_Clear.Enabled = False
        End If
    End Sub

    Private Sub Btn_SetState_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SetState.Click
        ' Sends the byte chosen in Combo_State; STA_Str is shown only on success.
        ret = I8123_SetNodeState(SLOT, NODE, STA)
        If ret Then
            errstr = "SetNodeState Error, = " & Str(ret)
            MessageBox.Show(errstr)
        Else
            MessageBox.Show(STA_Str)
        End If
    End Sub

    Private Sub Btn_SetGuard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SetGuard.Click
        ' Val reads the leading number of each box, and text with no leading number gives 0. A
        ' successful call shows nothing.
        ret = I8123_SetGuarding(SLOT, NODE, Val(Text_GuardTime.Text), Val(Text_LifeTime.Text))
        If ret Then
            errstr = "SetGuarding Error, = " & Str(ret)
            MessageBox.Show(errstr)
        End If
    End Sub

    Private Sub Btn_SetHeartbeat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SetHeartbeat.Click
        ' Uses the same Val parsing as guarding, and likewise reports only failures.
        ret = I8123_SetHeartbeat(SLOT, NODE, Val(Text_Heartbeat.Text), Val(Text_Consumer.Text))
        If ret Then
            errstr = "SetHeartbeat Error, = " & Str(ret)
            MessageBox.Show(errstr)
        End If
    End Sub

    Private Sub Btn_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Clear.Click
        ' Clears only the on-screen log; the installed callbacks keep adding new lines.
        List_EMCY.Items.Clear()
    End Sub

    Private Sub Text_GuardTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_GuardTime.TextChanged
        ' Val keeps only the leading number, so "12a" becomes " 12" and "abc" becomes " 0". The
        ' new text parses back to itself, so this handler does not keep re-running. The caret goes
        ' back to the end, so typed digits stay in order.
        Text_GuardTime.Text = Str(Val(Text_GuardTime.Text))
        Text_GuardTime.SelectionStart = Text_GuardTime.TextLength
    End Sub
End Class
