''' <summary>
''' Tests the real Form1 and TrayMenu default instances over loopback sockets. Fill shows the form
''' and sets all four fields, with the local port taken from Local_Port and the remote port chosen
''' by each test. The tests cover field validation, relaying through an echo server, a refused
''' remote, stopping, and minimising to the tray.
''' </summary>
Public Class Form1Tests

    Private Main As TCP_Mapper.Form1 = MyProject.Forms.Form1
    Private Local_Port As Integer = Free_Port()

    Private Sub Fill(ByVal Remote_Port As Integer)
        Main.Show()
        Main.TB_Local_IP.Text = "127.0.0.1"
        Main.TB_Local_Port.Text = Local_Port
        Main.TB_Remote_IP.Text = "127.0.0.1"
        Main.TB_Remote_Port.Text = Remote_Port
    End Sub

    Private Function Free_Port() As Integer
        ' Port 0 lets the OS pick a free port, which is released on Stop so the form can bind it
        ' later.
        Dim Server As New TcpListener(Net.IPAddress.Loopback, 0)
        Server.Start()
        Free_Port = CType(Server.LocalEndpoint, Net.IPEndPoint).Port
        Server.Stop()
    End Function

    Private Function Menu_States() As Boolean()
        Dim Menu As TCP_Mapper.TrayMenu = MyProject.Forms.TrayMenu
        Menu.Show()
        ' Order is Start, Stop, Exit.
        Return {Menu.StartToolStripMenuItem.Enabled, Menu.StopToolStripMenuItem.Enabled, Menu.ExitToolStripMenuItem.Enabled}
    End Function

    <Fact>
    Public Sub Start_Button_Follows_Field_Validity()
        Fill(65535)
        Assert.True(Main.BTN_Start.Enabled)
        ' Values below the minimum, above the maximum, non-numeric and empty.
        For Each Bad As String In {"0", "65536", "8o", ""}
            Main.TB_Local_Port.Text = Bad
            Assert.False(Main.BTN_Start.Enabled, Bad)
        Next
        ' With the local port valid again, only the remote IP decides.
        Main.TB_Local_Port.Text = "1"
        For Each Bad As String In {"256.0.0.1", "1.2.3", ""}
            Main.TB_Remote_IP.Text = Bad
            Assert.False(Main.BTN_Start.Enabled, Bad)
        Next
    End Sub

    <Fact>
    Public Sub TrayMenu_Start_Relays_Clients_And_Stop_Closes_The_Port()
        Dim Echo As New TcpListener(Net.IPAddress.Loopback, 0)
        Echo.Start()
        Task.Run(Async Function()
                     Do
                         Dim Client As TcpClient = Await Echo.AcceptTcpClientAsync()
                         ' Echoes each client back to itself, without awaiting.
                         Dim Copy As Task = Client.GetStream().CopyToAsync(Client.GetStream())
                     Loop
                 End Function)
        Fill(CType(Echo.LocalEndpoint, Net.IPEndPoint).Port)
        ' Before starting, Start and Exit are enabled, and after starting this is reversed, with
        ' Stop enabled.
        Assert.Equal({True, False, True}, Menu_States())
        MyProject.Forms.TrayMenu.StartToolStripMenuItem.PerformClick()
        Using First As New TcpClient("127.0.0.1", Local_Port), Second As New TcpClient("127.0.0.1", Local_Port)
            First.ReceiveTimeout = 5000
            Second.ReceiveTimeout = 5000
            First.GetStream().WriteByte(1)
            Second.GetStream().WriteByte(2)
            ' Each client reads back only its own byte, so the two relays stay separate.
            Assert.Equal(2, Second.GetStream().ReadByte())
            Assert.Equal(1, First.GetStream().ReadByte())
        End Using
        Assert.Equal({False, True, False}, Menu_States())
        MyProject.Forms.TrayMenu.StopToolStripMenuItem.PerformClick()
        ' Nothing listens after Stop, so connecting is refused.
        Assert.Throws(Of SocketException)(Function() New TcpClient("127.0.0.1", Local_Port))
    End Sub

    <Fact>
    Public Sub Refused_Remote_Closes_The_Client_And_Forwarding_Goes_On()
        ' No listener is on this port, so each remote connect is refused.
        Fill(Free_Port())
        Main.BTN_Start.PerformClick()
        For Each Attempt As Integer In {1, 2}
            Using Client As New TcpClient("127.0.0.1", Local_Port)
                Client.ReceiveTimeout = 5000
                ' -1 means end of stream, because Relay closed the client, and the second attempt
                ' shows accepting continues.
                Assert.Equal(-1, Client.GetStream().ReadByte())
            End Using
        Next
        Main.BTN_Stop.PerformClick()
        Assert.True(Main.BTN_Start.Enabled)
    End Sub

    <Fact>
    Public Sub Show_Main_Window_Undoes_Minimising()
        Main.Show()
        Main.WindowState = FormWindowState.Minimized
        ' Lets the Resize handler run.
        Application.DoEvents()
        Assert.True(Main.NotifyIcon1.Visible)
        MyProject.Forms.TrayMenu.Show()
        MyProject.Forms.TrayMenu.ShowToolStripMenuItem.PerformClick()
        Assert.Equal(FormWindowState.Normal, Main.WindowState)
        Assert.True(Main.ShowInTaskbar)
        Assert.False(Main.NotifyIcon1.Visible)
    End Sub
End Class
