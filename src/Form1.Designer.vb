<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TB_Local_IP = New System.Windows.Forms.TextBox
        Me.TB_Local_Port = New System.Windows.Forms.TextBox
        Me.TB_Remote_IP = New System.Windows.Forms.TextBox
        Me.TB_Remote_Port = New System.Windows.Forms.TextBox
        Me.BTN_Start = New System.Windows.Forms.Button
        Me.BTN_Stop = New System.Windows.Forms.Button
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.SuspendLayout()
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Text = "Local IP : Port"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Text = "Remote IP : Port"
        Me.TB_Local_IP.Location = New System.Drawing.Point(110, 12)
        Me.TB_Local_Port.Location = New System.Drawing.Point(216, 12)
        Me.TB_Local_Port.Size = New System.Drawing.Size(60, 20)
        Me.TB_Remote_IP.Location = New System.Drawing.Point(110, 38)
        Me.TB_Remote_Port.Location = New System.Drawing.Point(216, 38)
        Me.TB_Remote_Port.Size = New System.Drawing.Size(60, 20)
        Me.BTN_Start.Enabled = False
        Me.BTN_Start.Location = New System.Drawing.Point(120, 66)
        Me.BTN_Start.Text = "Start"
        Me.BTN_Stop.Enabled = False
        Me.BTN_Stop.Location = New System.Drawing.Point(201, 66)
        Me.BTN_Stop.Text = "Stop"
        Me.NotifyIcon1.Icon = New System.Drawing.Icon(GetType(Form1), "Blank.ico")
        Me.NotifyIcon1.Text = "TCP Mapper"
        Me.ClientSize = New System.Drawing.Size(288, 101)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Label2, Me.TB_Local_IP, Me.TB_Local_Port, Me.TB_Remote_IP, Me.TB_Remote_Port, Me.BTN_Start, Me.BTN_Stop})
        Me.Name = "Form1"
        Me.Text = "TCP Mapper"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TB_Local_IP As System.Windows.Forms.TextBox
    Friend WithEvents TB_Local_Port As System.Windows.Forms.TextBox
    Friend WithEvents TB_Remote_IP As System.Windows.Forms.TextBox
    Friend WithEvents TB_Remote_Port As System.Windows.Forms.TextBox
    Friend WithEvents BTN_Start As System.Windows.Forms.Button
    Friend WithEvents BTN_Stop As System.Windows.Forms.Button
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
End Class
