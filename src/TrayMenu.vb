''' <summary>
''' A tray popup form that shows its context menu at the cursor on load and enables Start, Stop and
''' Exit from Form1's server state and the validity of its four address and port text boxes. The
''' menu items call Form1's start and stop routines, restore Form1 from the tray, or end the
''' process, and closing the menu closes this form.
''' </summary>
Public Class TrayMenu

    Private Sub TrayMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ContextMenuStrip1.Show(Cursor.Position)
        Me.Left = ContextMenuStrip1.Left + 1
        Me.Top = ContextMenuStrip1.Top + 1
        Me.BackColor = Color.Gray

        If Form1.Server_Started Then
            StartToolStripMenuItem.Enabled = False
            StopToolStripMenuItem.Enabled = True
            ExitToolStripMenuItem.Enabled = False
        Else
            StartToolStripMenuItem.Enabled = True
            StopToolStripMenuItem.Enabled = False
            ExitToolStripMenuItem.Enabled = True
        End If

        ' This check runs after the server-state block and overrides it for Start. Start is
        ' enabled only when all four fields validate and Start_Check is false, and Form1's
        ' BTN_Start is kept in step.
        If Form1.ValidIPAddress(Form1.TB_Local_IP.Text) And Form1.ValidPort(Form1.TB_Local_Port.Text) And Form1.ValidIPAddress(Form1.TB_Remote_IP.Text) And Form1.ValidPort(Form1.TB_Remote_Port.Text) And Not Form1.Start_Check Then
            StartToolStripMenuItem.Enabled = True
            Form1.BTN_Start.Enabled = True
        Else
            StartToolStripMenuItem.Enabled = False
            Form1.BTN_Start.Enabled = False
        End If

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' The tray icon is hidden before End terminates the process at once.
        Form1.NotifyIcon1.Visible = False
        End
    End Sub

    Private Sub StartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartToolStripMenuItem.Click
        Form1.Server_Start()
    End Sub

    Private Sub StopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopToolStripMenuItem.Click
        Form1.Server_Stop()
    End Sub

    Private Sub ShowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowToolStripMenuItem.Click
        Form1.ShowInTaskbar = True
        Form1.WindowState = FormWindowState.Normal

        Form1.NotifyIcon1.Visible = False
        Me.Close()

        Form1.Activate()

    End Sub

    Private Sub ContextMenuStrip1_Closed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles ContextMenuStrip1.Closed
        Me.Close()
    End Sub
End Class
