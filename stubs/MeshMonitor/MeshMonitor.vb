' Stand-in for the mesh monitor device (a plain stand-in, not the real firmware). It speaks the
' serial protocol of the README's device section on its standard input and output (socat joins
' them to the pty the program opens), keeps a network read from a text file, sends a report for
' each live node every interval and answers every command from that network. Each command it
' receives is written to the log file.
Module MeshMonitor

    Class Node
        Public Sid, ModelId, Priority, Rssi, Bv, Bvnl, Bvwl, Faults, Critical, Events As Integer
        Public DeviceId(2) As Byte
        Public Silent As Boolean
    End Class

    Class Foreign
        Public MeshId, ModelId As Integer
        Public Sids As New List(Of Integer)
    End Class

    Private monitor_sid As Integer = 1
    Private mesh_id As Integer
    Private rm_id(2) As Byte
    Private nodes As New List(Of Node)
    Private foreigns As New List(Of Foreign)
    Private outside_chirps As Integer
    Private interval As Integer = 2
    Private chirping, detecting As Boolean
    Private output As Stream
    Private input As Stream
    Private log As TextWriter
    Private ReadOnly gate As New Object
    Private ReadOnly queue As New Concurrent.BlockingCollection(Of String)

    Sub Main(args() As String)
        read_network(args(0))
        log = If(args.Length > 1, New StreamWriter(args(1), True) With {.AutoFlush = True}, Console.Error)
        input = Console.OpenStandardInput()
        output = Console.OpenStandardOutput()
        Dim reporter As New Threading.Thread(AddressOf report_loop) With {.IsBackground = True}
        reporter.Start()
        Dim writer As New Threading.Thread(AddressOf write_loop) With {.IsBackground = True}
        writer.Start()
        Try
            Do
                Dim op As Byte = next_byte()
                SyncLock gate
                    command(op)
                End SyncLock
            Loop
        Catch ex As EndOfStreamException
        End Try
    End Sub

    Private Sub read_network(path As String)
        For Each line In File.ReadAllLines(path)
            Dim f() As String = line.Split(New Char() {" "c, vbTab}, StringSplitOptions.RemoveEmptyEntries)
            If f.Length = 0 OrElse f(0).StartsWith("#") Then Continue For
            Select Case f(0)
                Case "monitor"
                    monitor_sid = CInt(f(1))
                    mesh_id = CInt(f(2))
                    rm_id = hex_bytes(f(3))
                Case "node"
                    Dim n As New Node With {.Sid = CInt(f(1)), .ModelId = CInt(f(2)), .Priority = CInt(f(3)), .DeviceId = hex_bytes(f(4)), .Rssi = CInt(f(5)),
                        .Bv = CInt(f(6)), .Bvnl = CInt(f(7)), .Bvwl = CInt(f(8)), .Faults = Convert.ToInt32(f(9), 16), .Critical = Convert.ToInt32(f(10), 16),
                        .Events = CInt(f(11)), .Silent = (f(12) = "silent")}
                    nodes.Add(n)
                Case "foreign"
                    foreigns.Add(New Foreign With {.MeshId = CInt(f(1)), .ModelId = CInt(f(2)), .Sids = f(3).Split(","c).Select(Function(s) CInt(s)).ToList()})
                Case "chirps"
                    outside_chirps = CInt(f(1))
                Case "interval"
                    interval = CInt(f(1))
            End Select
        Next
    End Sub

    ' Device IDs are written most significant byte first and sent least significant first.
    Private Function hex_bytes(s As String) As Byte()
        Return Enumerable.Range(0, 3).Select(Function(i) Convert.ToByte(s.Substring(4 - 2 * i, 2), 16)).ToArray()
    End Function

    Private Function next_byte() As Byte
        Dim b As Integer = input.ReadByte()
        If b < 0 Then Throw New EndOfStreamException()
        Return CByte(b)
    End Function

    Private Function next_bytes(count As Integer) As Byte()
        Return Enumerable.Range(0, count).Select(Function(i) next_byte()).ToArray()
    End Function

    ' The two hex digits after ">X ".
    Private Function next_sid() As Integer
        next_byte()
        Return Convert.ToInt32(Chr(next_byte()) & Chr(next_byte()), 16)
    End Function

    Private Sub note(text As String)
        log.WriteLine(DateTime.Now.ToString("HH:mm:ss") & " " & text)
    End Sub

    Private Sub command(op As Byte)
        Select Case op
            Case &H3E
                text_command(Chr(next_byte()))
            Case &HD3
                Dim sub_op As Byte = next_byte()
                Select Case sub_op
                    Case &H12
                        Dim what As Byte = next_byte()
                        If what = &H1 Then
                            note("0xD3 0x12 0x01 learn in: every node announces itself")
                            send("M", monitor_data())
                            For Each n In nodes
                                send_node(n)
                            Next
                        Else
                            note("0xD3 0x12 0x" & Hex(what) & " reset")
                            chirping = False
                            detecting = False
                            send("Z", New Byte() {})
                            send("M", monitor_data())
                        End If
                    Case &H4
                        Dim map As ULong = to_map(next_bytes(8))
                        note("0xD3 0x04 new SID map " & sid_list(map))
                        nodes.RemoveAll(Function(n) ((map >> n.Sid) And 1UL) = 0)
                        send("C", New Byte() {CByte(monitor_sid), 1}.Concat(map_bytes(map And Not answering_map())).ToArray())
                        send("M", monitor_data())
                    Case &H3
                        note("0xD3 0x03 local SID map request")
                        send("M", monitor_data())
                    Case &H5
                        Dim d() As Byte = next_bytes(11)
                        Dim id As Integer = d(0) Or (CInt(d(1)) << 8) Or (CInt(d(2)) << 16)
                        Dim f As Foreign = foreigns.FirstOrDefault(Function(x) x.MeshId = id)
                        note("0xD3 0x05 join network " & id & If(f Is Nothing, " (not heard)", ""))
                        If f IsNot Nothing Then join(f)
                    Case Else
                        note("0xD3 0x" & Hex(sub_op) & " unknown")
                End Select
            Case &H70, &H50, &H51
                Dim d() As Byte = next_bytes(If(op = &H70, 7, If(op = &H50, 5, 4)))
                note("Z-Wave 0x" & Hex(op) & " " & If(op = &H70, "test node", If(op = &H50, "alarm", "alarm stop")) & " from " & Hex(d(0)) & Hex(d(1)) & Hex(d(2)))
                send("A", {op, d(0), d(1), d(2)})
            Case &H71
                Dim d() As Byte = next_bytes(6)
                Dim types() As String = {"SMOKE", "ACSMOKE", "HEAT", "ACHEAT", "CO", "WETA", "SVP", "LFS"}
                Dim flags() As String = {"Calibrated", "Faulty", "OnBase", "SDBatteryFault", "ACFailed", "RMBatteryFailed"}
                Dim set_flags = Enumerable.Range(0, 6).Where(Function(i) ((d(5) >> i) And 1) = 1).Select(Function(i) flags(i))
                note("Z-Wave 0x71 fault: type " & If(d(4) < types.Length, types(d(4)), CStr(d(4))) & ", flags " & String.Join(" ", set_flags))
                send("A", {op, d(4), d(5)})
            Case &HE6
                note("0xE6 RM ID request")
                send("A", {op, rm_id(0), rm_id(1), rm_id(2)})
            Case &HE8
                Dim branch As Byte = next_byte()
                note("0xE8 0x" & Hex(branch) & " branch request")
                Dim n As Node = If(branch < nodes.Count, nodes(branch), Nothing)
                send("A", {op, branch, CByte(If(n Is Nothing, &HFF, n.Sid)), CByte(If(n Is Nothing, 0, n.Rssi))})
            Case &HE2
                note("0xE2 node count request")
                send("A", {op, CByte(nodes.Count)})
            Case &HD1
                note("0xD1 mesh ID request")
                send("A", {op}.Concat(monitor_data().Skip(1).Take(3)).ToArray())
            Case Else
                note("0x" & Hex(op) & " unknown")
        End Select
    End Sub

    Private Sub text_command(letter As Char)
        Dim sid As Integer
        Dim n As Node

        Select Case letter
            Case "M"c
                note(">M monitor information")
                send("M", monitor_data())
            Case "L"c
                note(">L locate faulty alarms")
                send("C", New Byte() {CByte(monitor_sid), 1}.Concat(map_bytes(map_of(nodes.Where(Function(x) x.Faults <> 0)))).ToArray())
            Case "R"c
                note(">R missing nodes report")
                send("X", map_bytes(map_of(nodes.Where(Function(x) x.Silent))))
            Case "v"c
                note(">v save network information")
                send("A", {CByte(Asc("v")), CByte(nodes.Count)})
            Case "y"c
                Dim d() As Byte = next_bytes(2)
                note(">y " & d(0) & " wake node")
                send("A", {CByte(Asc("y")), d(0)})
            Case "C"c, "D"c
                Dim on_off As Boolean = next_sid() = 1
                If letter = "C"c Then chirping = on_off Else detecting = on_off
                note(">" & letter & If(on_off, " 01 ", " 00 ") & If(letter = "C"c, "chirp monitor", "network detection") & If(on_off, " on", " off"))
                send("A", {CByte(Asc(letter)), CByte(If(on_off, 1, 0))})
            Case "N"c, "S"c, "T"c, "I"c, "F"c, "B"c, "E"c
                sid = next_sid()
                n = nodes.FirstOrDefault(Function(x) x.Sid = sid)
                note(">" & letter & " " & sid.ToString("X2") & If(n Is Nothing, " (no such node: no answer)", If(n.Silent, " (node silent)", "")))
                If n Is Nothing Then Exit Sub
                send("C", New Byte() {CByte(sid), CByte(If(n.Silent, 0, 1)), 0, 0, 0, 0, 0, 0, 0, 0})
                If n.Silent Then Exit Sub
                Select Case letter
                    Case "N"c
                        send("R", {CByte(sid)}.Concat(map_bytes(map_of(nodes) Or (1UL << monitor_sid))).ToArray())
                    Case "S"c
                        send("S", {CByte(sid), CByte(If(n.Faults <> 0, 1, 0)), CByte(n.Critical And &HFF), CByte(n.Critical >> 8)})
                    Case "I"c
                        send("I", {CByte(sid), n.DeviceId(0), n.DeviceId(1), n.DeviceId(2), 3, CByte(n.ModelId And &HFF), CByte(n.ModelId >> 8), CByte(n.Priority)})
                    Case "F"c
                        send("F", {CByte(sid), CByte(n.Faults And &HFF), CByte(n.Faults >> 8)})
                    Case "B"c
                        send("B", {CByte(sid), CByte(n.Bv And &HFF), CByte(n.Bv >> 8), CByte(n.Bvnl And &HFF), CByte(n.Bvnl >> 8), CByte(n.Bvwl And &HFF), CByte(n.Bvwl >> 8)})
                    Case "E"c
                        send("E", {CByte(sid), CByte(n.Events)})
                End Select
            Case Else
                note(">" & letter & " unknown")
        End Select
    End Sub

    ' The monitor takes over a foreign network: its mesh ID and nodes; its own network is left.
    Private Sub join(f As Foreign)
        Dim old As New Foreign With {.MeshId = mesh_id, .ModelId = If(nodes.Count > 0, nodes(0).ModelId, 785), .Sids = nodes.Select(Function(x) x.Sid).ToList()}
        mesh_id = f.MeshId
        nodes = f.Sids.Select(Function(s) New Node With {.Sid = s, .ModelId = f.ModelId, .Priority = 0, .Rssi = 100 + s,
            .DeviceId = {CByte(s), CByte(mesh_id And &HFF), CByte((mesh_id >> 8) And &HFF)}, .Bv = 3000, .Bvnl = 3000, .Bvwl = 3000}).ToList()
        foreigns.Remove(f)
        foreigns.Add(old)
        detecting = False
        send("M", monitor_data())
        For Each n In nodes
            send_node(n)
        Next
    End Sub

    Private Sub report_loop()
        Do
            Threading.Thread.Sleep(interval * 1000)
            If queue.Count > 0 Then Continue Do
            SyncLock gate
                send("M", monitor_data())
                For Each n In nodes.Where(Function(x) Not x.Silent)
                    send_node(n)
                Next
                ' One chirp from each live node and from the monitor, plus the ones from outside.
                If chirping Then send("H", {CByte(nodes.Where(Function(x) Not x.Silent).Count() + 1 + outside_chirps)})
                If detecting Then
                    For Each f In foreigns
                        send("W", {CByte(f.MeshId And &HFF), CByte((f.MeshId >> 8) And &HFF), CByte((f.MeshId >> 16) And &HFF)}.Concat(map_bytes(f.Sids.Aggregate(0UL, Function(m, s) m Or (1UL << s)))).ToArray())
                    Next
                End If
            End SyncLock
        Loop
    End Sub

    Private Sub send_node(n As Node)
        send("N", {CByte(n.Sid), CByte(n.ModelId And &HFF), CByte(n.ModelId >> 8), CByte(n.Priority), CByte(n.Rssi), n.DeviceId(0), n.DeviceId(1), n.DeviceId(2)})
    End Sub

    Private Function monitor_data() As Byte()
        Return {CByte(monitor_sid), CByte(mesh_id And &HFF), CByte((mesh_id >> 8) And &HFF), CByte((mesh_id >> 16) And &HFF)}.Concat(map_bytes(map_of(nodes) Or (1UL << monitor_sid))).ToArray()
    End Function

    ' The SIDs that answer: the monitor and every live node.
    Private Function answering_map() As ULong
        Return map_of(nodes.Where(Function(x) Not x.Silent)) Or (1UL << monitor_sid)
    End Function

    Private Function map_of(list As IEnumerable(Of Node)) As ULong
        Return list.Aggregate(0UL, Function(m, n) m Or (1UL << n.Sid))
    End Function

    Private Function map_bytes(map As ULong) As Byte()
        Return Enumerable.Range(0, 8).Select(Function(i) CByte((map >> (8 * i)) And &HFFUL)).ToArray()
    End Function

    Private Function to_map(b() As Byte) As ULong
        Return Enumerable.Range(0, 8).Aggregate(0UL, Function(m, i) m Or (CULng(b(i)) << (8 * i)))
    End Function

    Private Function sid_list(map As ULong) As String
        Return String.Join(",", Enumerable.Range(0, 64).Where(Function(i) ((map >> i) And 1UL) = 1))
    End Function

    ' "#" + letter + data in hex + "*" + CRC-16 (polynomial 0x8005, from 0, most significant bit
    ' first) of the letter and data bytes, then CR LF. Frames wait in a queue for the writer.
    Private Sub send(letter As String, data() As Byte)
        Dim all() As Byte = {CByte(Asc(letter))}.Concat(data).ToArray()
        Dim sum As Integer = 0
        For Each b In all
            For bit = 7 To 0 Step -1
                Dim feedback As Boolean = (((sum >> 15) Xor (b >> bit)) And 1) = 1
                sum = (sum << 1) And &HFFFF
                If feedback Then sum = sum Xor &H8005
            Next
        Next
        queue.Add("#" & letter & String.Concat(data.Select(Function(b) b.ToString("X2"))) & "*" & sum.ToString("X4") & vbCrLf)
    End Sub

    ' At most two frames a second, as the monitor's radio paces them: no 500 ms poll of the
    ' program then finds more than its 101-byte receive buffer holds.
    Private Sub write_loop()
        For Each frame In queue.GetConsumingEnumerable()
            Dim bytes() As Byte = Text.Encoding.ASCII.GetBytes(frame)
            output.Write(bytes, 0, bytes.Length)
            output.Flush()
            Threading.Thread.Sleep(500)
        Next
    End Sub

End Module
