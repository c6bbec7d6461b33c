''' <summary>
''' Forwards TCP connections: each client accepted on the local endpoint is joined to a new
''' connection to the remote endpoint, with bytes copied both ways. Check_Fields enables Start only
''' while all four fields are valid and no start is in progress. Server_Start opens the listener and
''' runs an accept loop on a background thread, which hands each client to Relay on its own thread.
''' Relay connects the remote side and runs one Copy per direction, while Connections, the locked
''' list shared with Server_Stop, tracks live sockets so Stop can close them all.
''' </summary>
Public Class Form1

    Public Server_Started As Boolean
    ''' <summary>
    ''' True from the Start click until Stop or a failed start; while set, Check_Fields keeps Start
    ''' disabled.
    ''' </summary>
    Public Start_Check As Boolean
    Private Listener As TcpListener
    Private Connections As New List(Of TcpClient)

    Public Function ValidIPAddress(ByVal Text As String) As Boolean
        Dim Parts() As String = Text.Split("."c)
        Return Parts.Length = 4 AndAlso Parts.All(Function(Part) ValidNumber(Part, 0, 255))
    End Function

    Public Function ValidPort(ByVal Text As String) As Boolean
        Return ValidNumber(Text, 1, 65535)
    End Function

    Private Function ValidNumber(ByVal Text As String, ByVal Min As Integer, ByVal Max As Integer) As Boolean
        ' The regex runs first, so CInt only sees one to five digits and cannot throw or overflow.
        ' "8o" and "" fail the match, while "65536" passes it but exceeds Max.
        Return Regex.IsMatch(Text, "^[0-9]{1,5}$") AndAlso CInt(Text) >= Min AndAlso CInt(Text) <= Max
    End Function

    Private Sub Check_Fields() Handles TB_Local_IP.TextChanged, TB_Local_Port.TextChanged, TB_Remote_IP.TextChanged, TB_Remote_Port.TextChanged
        BTN_Start.Enabled = ValidIPAddress(TB_Local_IP.Text) And ValidPort(TB_Local_Port.Text) And ValidIPAddress(TB_Remote_IP.Text) And ValidPort(TB_Remote_Port.Text) And Not Start_Check
    End Sub

    Public Sub Server_Start() Handles BTN_Start.Click
        ' Set before binding so Check_Fields keeps Start disabled during the attempt, and cleared
        ' in Catch when binding fails.
        Start_Check = True
        Try
            Listener = New TcpListener(IPAddress.Parse(TB_Local_IP.Text), TB_Local_Port.Text)
            Listener.Start()
        Catch ex As Exception
            Start_Check = False
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        Server_Started = True
        BTN_Start.Enabled = False
        BTN_Stop.Enabled = True
        ' The loop keeps its own reference to this listener.
        Dim Server As TcpListener = Listener
        Dim Remote As New IPEndPoint(IPAddress.Parse(TB_Remote_IP.Text), TB_Remote_Port.Text)
        Run(Sub()
                Try
                    ' Runs until AcceptTcpClient throws after Listener.Stop, and the empty Catch
                    ' then ends the thread.
                    Do
                        Dim Local As TcpClient = Server.AcceptTcpClient()
                        Run(Sub() Relay(Local, Remote))
                    Loop
                Catch
                End Try
            End Sub)
    End Sub

    Public Sub Server_Stop() Handles BTN_Stop.Click
        ' Closing the sockets makes each blocked CopyTo throw, so every relay thread ends.
        Listener.Stop()
        SyncLock Connections
            For Each Connection As TcpClient In Connections
                Connection.Close()
            Next
            Connections.Clear()
        End SyncLock
        Server_Started = False
        Start_Check = False
        BTN_Stop.Enabled = False
        Check_Fields()
    End Sub

    Private Sub Relay(ByVal Local As TcpClient, ByVal Remote_End As IPEndPoint)
        Dim Remote As New TcpClient
        SyncLock Connections
            ' Both are registered before connecting, so Stop can close them during a pending
            ' connect.
            Connections.Add(Local)
            Connections.Add(Remote)
        End SyncLock
        Try
            ' On failure the reverse Copy never starts, and the Copy below fails on the
            ' unconnected Remote, closing Local so the client sees end of stream.
            Remote.Connect(Remote_End)
            Run(Sub() Copy(Remote, Local))
        Catch
        End Try
        Copy(Local, Remote)
    End Sub

    Private Sub Copy(ByVal Source As TcpClient, ByVal Target As TcpClient)
        Try
            Source.GetStream().CopyTo(Target.GetStream())
        Catch
        End Try
        ' Closing both also breaks the opposite direction's CopyTo, ending that thread.
        Source.Close()
        Target.Close()
        SyncLock Connections
            ' Each pair is removed by both Copy calls, and the second Remove simply finds nothing.
            Connections.Remove(Source)
            Connections.Remove(Target)
        End SyncLock
    End Sub

    Private Sub Run(ByVal Work As Threading.ThreadStart)
        Call New Threading.Thread(Work) With {.IsBackground = True}.Start()
    End Sub

    Private Sub Form1_Resize() Handles MyBase.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            Me.ShowInTaskbar = False
            NotifyIcon1.Visible = True
        End If
    End Sub

    Private Sub NotifyIcon1_MouseClick() Handles NotifyIcon1.MouseClick
        TrayMenu.Show()
    End Sub
End Class
