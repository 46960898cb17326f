' Stand-in for the CANopen master module in a controller slot and its driver, which these machines
' lack. Slot N's CAN bus is a UDP socket on 127.0.0.1, port CAN_BUS_PORT + N (an environment
' variable; unset, the bus is silent), open while the master runs. One datagram is one CAN frame:
' the COB-ID in two bytes, high byte first, then 0 to 8 data bytes.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Namespace I8123W_Net
    Public Class I8123W
        ' Each call returns 0 when done, or one of these codes when it refuses.
        Private Const ERR_SLOT As UShort = 1
        Private Const ERR_BAUD As UShort = 2
        Private Const ERR_MASTER_RUNNING As UShort = 3
        Private Const ERR_MASTER_NOT_RUNNING As UShort = 4
        Private Const ERR_NODE_ID As UShort = 5
        Private Const ERR_NODE_LISTED As UShort = 6
        Private Const ERR_NODE_NOT_LISTED As UShort = 7
        Private Const ERR_STATE As UShort = 8

        ' A handler of the form's, called through the SynchronizationContext that was current when
        ' it was installed, so that it runs on the form's UI thread.
        Private Class Handler
            Public Target As [Delegate]
            Public Context As SynchronizationContext

            Public Sub Raise(ByVal ParamArray args() As Object)
                If Context Is Nothing Then
                    Target.DynamicInvoke(args)
                Else
                    Context.Post(Sub(state) Target.DynamicInvoke(args), Nothing)
                End If
            End Sub
        End Class

        ' The master's watches on a listed node. Each frame 0x700 + node from the node starts both
        ' waits again; a wait that runs out calls the NMT error handler once, Mode 1 for guarding
        ' and Mode 2 for heartbeat. A time of 0 switches that watch off.
        Private Class Watch
            Public ReadOnly Guarding, Heartbeat As Timer
            Public GuardingMs, ConsumerMs As Integer

            Public Sub New(ByVal Slot As Byte, ByVal Node As Byte)
                Guarding = New Timer(Sub(state) RaiseNMTErr(Slot, Node, 1))
                Heartbeat = New Timer(Sub(state) RaiseNMTErr(Slot, Node, 2))
            End Sub

            Public Sub StartGuarding()
                Guarding.Change(If(GuardingMs > 0, GuardingMs, Timeout.Infinite), Timeout.Infinite)
            End Sub

            Public Sub StartHeartbeat()
                Heartbeat.Change(If(ConsumerMs > 0, ConsumerMs, Timeout.Infinite), Timeout.Infinite)
            End Sub

            Public Sub [Stop]()
                Guarding.Dispose()
                Heartbeat.Dispose()
            End Sub
        End Class

        Private Class Master
            Public Bus As UdpClient
            Public ReadOnly Nodes As New Dictionary(Of Byte, Watch)
        End Class

        Private Shared ReadOnly Masters(7) As Master
        Private Shared ReadOnly NMTErrHandlers(7) As Handler
        Private Shared ReadOnly EMCYHandlers(7) As Handler

        Public Shared Function I8123_InitMaster(ByVal Slot As Byte, ByVal Mode As Byte, ByVal Baud As Byte) As UShort
            If Slot > 7 Then Return ERR_SLOT
            If Baud > 7 Then Return ERR_BAUD
            If Masters(Slot) IsNot Nothing Then Return ERR_MASTER_RUNNING
            Dim m As New Master
            Dim port As String = Environment.GetEnvironmentVariable("CAN_BUS_PORT")
            If Not String.IsNullOrEmpty(port) Then
                m.Bus = New UdpClient(New IPEndPoint(IPAddress.Loopback, CInt(port) + Slot))
                Dim listener As New Thread(Sub() Listen(Slot, m))
                listener.IsBackground = True
                listener.Start()
            End If
            Masters(Slot) = m
            Return 0
        End Function

        Public Shared Function I8123_ShutdownMaster(ByVal Slot As Byte) As UShort
            If Slot > 7 Then Return ERR_SLOT
            Dim m As Master = Masters(Slot)
            If m Is Nothing Then Return ERR_MASTER_NOT_RUNNING
            Masters(Slot) = Nothing
            If m.Bus IsNot Nothing Then m.Bus.Close()
            SyncLock m
                For Each w As Watch In m.Nodes.Values
                    w.Stop()
                Next
                m.Nodes.Clear()
            End SyncLock
            Return 0
        End Function

        Public Shared Function I8123_AddNode_List(ByVal Slot As Byte, ByVal Node As Byte, ByVal DelayTime As UShort, ByVal BufferSize As UShort) As UShort
            If Slot > 7 Then Return ERR_SLOT
            Dim m As Master = Masters(Slot)
            If m Is Nothing Then Return ERR_MASTER_NOT_RUNNING
            If Node < 1 Or Node > 127 Then Return ERR_NODE_ID
            SyncLock m
                If m.Nodes.ContainsKey(Node) Then Return ERR_NODE_LISTED
                m.Nodes.Add(Node, New Watch(Slot, Node))
            End SyncLock
            Return 0
        End Function

        Public Shared Function I8123_RemoveNode(ByVal Slot As Byte, ByVal Node As Byte) As UShort
            If Slot > 7 Then Return ERR_SLOT
            Dim m As Master = Masters(Slot)
            If m Is Nothing Then Return ERR_MASTER_NOT_RUNNING
            Dim w As Watch = Nothing
            SyncLock m
                If Not m.Nodes.TryGetValue(Node, w) Then Return ERR_NODE_NOT_LISTED
                m.Nodes.Remove(Node)
                w.Stop()
            End SyncLock
            Return 0
        End Function

        Public Shared Function I8123_SetNodeState(ByVal Slot As Byte, ByVal Node As Byte, ByVal State As Byte) As UShort
            Dim w As Watch = Nothing
            Dim ret As UShort = FindNode(Slot, Node, w)
            If ret Then Return ret
            If Array.IndexOf(New Byte() {1, 2, &H80, &H81, &H82}, State) < 0 Then Return ERR_STATE
            Transmit(Slot, 0, State, Node)
            Return 0
        End Function

        Public Shared Function I8123_SetGuarding(ByVal Slot As Byte, ByVal Node As Byte, ByVal GuardTime As UShort, ByVal LifeTime As Byte) As UShort
            Dim w As Watch = Nothing
            Dim ret As UShort = FindNode(Slot, Node, w)
            If ret Then Return ret
            WriteSDO(Slot, Node, &H2B, &H100C, GuardTime)
            WriteSDO(Slot, Node, &H2F, &H100D, LifeTime)
            w.GuardingMs = CInt(GuardTime) * LifeTime
            w.StartGuarding()
            Return 0
        End Function

        Public Shared Function I8123_SetHeartbeat(ByVal Slot As Byte, ByVal Node As Byte, ByVal ProducerTime As UShort, ByVal ConsumerTime As UShort) As UShort
            Dim w As Watch = Nothing
            Dim ret As UShort = FindNode(Slot, Node, w)
            If ret Then Return ret
            WriteSDO(Slot, Node, &H2B, &H1017, ProducerTime)
            w.ConsumerMs = ConsumerTime
            w.StartHeartbeat()
            Return 0
        End Function

        Public Shared Function I8123_InstallNMTErrISR(ByVal Slot As Byte, ByVal ISR As [Delegate]) As UShort
            If Slot > 7 Then Return ERR_SLOT
            NMTErrHandlers(Slot) = New Handler With {.Target = ISR, .Context = SynchronizationContext.Current}
            Return 0
        End Function

        Public Shared Function I8123_RemoveNMTErrISR(ByVal Slot As Byte) As UShort
            If Slot > 7 Then Return ERR_SLOT
            NMTErrHandlers(Slot) = Nothing
            Return 0
        End Function

        Public Shared Function I8123_InstallEMCYISR(ByVal Slot As Byte, ByVal ISR As [Delegate]) As UShort
            If Slot > 7 Then Return ERR_SLOT
            EMCYHandlers(Slot) = New Handler With {.Target = ISR, .Context = SynchronizationContext.Current}
            Return 0
        End Function

        Public Shared Function I8123_RemoveEMCYISR(ByVal Slot As Byte) As UShort
            If Slot > 7 Then Return ERR_SLOT
            EMCYHandlers(Slot) = Nothing
            Return 0
        End Function

        ' 0, with the node's watches, when the master on the slot runs and lists the node.
        Private Shared Function FindNode(ByVal Slot As Byte, ByVal Node As Byte, ByRef w As Watch) As UShort
            If Slot > 7 Then Return ERR_SLOT
            Dim m As Master = Masters(Slot)
            If m Is Nothing Then Return ERR_MASTER_NOT_RUNNING
            SyncLock m
                If Not m.Nodes.TryGetValue(Node, w) Then Return ERR_NODE_NOT_LISTED
            End SyncLock
            Return 0
        End Function

        ' What the master puts on the bus is printed, a line a frame.
        Private Shared Sub Transmit(ByVal Slot As Byte, ByVal CobId As Integer, ByVal ParamArray Data() As Byte)
            Console.WriteLine("Slot {0} COB-ID {1:X3} Data {2}", Slot, CobId, BitConverter.ToString(Data).Replace("-", " "))
        End Sub

        ' An SDO expedited write of sub-index 0 of an object: command byte, index and value low byte first.
        Private Shared Sub WriteSDO(ByVal Slot As Byte, ByVal Node As Byte, ByVal Command As Byte, ByVal Index As Integer, ByVal Value As Integer)
            Transmit(Slot, &H600 + Node, Command, Index And &HFF, Index >> 8, 0, Value And &HFF, Value >> 8, 0, 0)
        End Sub

        Private Shared Sub RaiseNMTErr(ByVal Slot As Byte, ByVal Node As Byte, ByVal Mode As Byte)
            Dim nmtErr As Handler = NMTErrHandlers(Slot)
            If nmtErr IsNot Nothing Then nmtErr.Raise(Slot, Node, Mode)
        End Sub

        ' Reads the slot's bus until it is closed. A frame 0x080 + node from a listed node is an
        ' emergency, and a frame 0x700 + node its heartbeat or guarding reply; other frames are ignored.
        Private Shared Sub Listen(ByVal Slot As Byte, ByVal m As Master)
            Dim from As IPEndPoint = Nothing
            Try
                Do
                    Dim frame() As Byte = m.Bus.Receive(from)
                    If frame.Length < 2 Or frame.Length > 10 Then Continue Do
                    Dim cobId As Integer = frame(0) * 256 + frame(1)
                    Dim node As Byte = cobId And &H7F
                    Dim w As Watch = Nothing
                    SyncLock m
                        If Not m.Nodes.TryGetValue(node, w) Then Continue Do
                        If cobId - node = &H700 Then
                            w.StartGuarding()
                            w.StartHeartbeat()
                        End If
                    End SyncLock
                    Dim emcy As Handler = EMCYHandlers(Slot)
                    If cobId - node = &H80 And emcy IsNot Nothing Then
                        Dim data(7) As Byte
                        Array.Copy(frame, 2, data, 0, frame.Length - 2)
                        emcy.Raise(Slot, node, CByte(frame.Length - 2), data)
                    End If
                Loop
            Catch ex As ObjectDisposedException
            Catch ex As SocketException
            End Try
        End Sub
    End Class
End Namespace
