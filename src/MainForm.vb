''' <summary>
''' Shows the state of a native service in a tray-resident window by polling GetStatusCode from
''' Rad.dll. CheckStatus runs on load, on each timer tick and on each visibility change, and writes
''' the port and unit count to two labels. The window and tray icon trade places: double-clicking
''' the icon shows the window, the tray button hides it, and CheckStatus decides whether the icon
''' stays visible.
''' </summary>
Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The port is passed ByRef, so the library can overwrite the caller's value. The return value
    ''' is read as a count of attached units.
    ''' </summary>
    Public Declare Function GetStatusCode Lib "Rad.dll" Alias "GetStatusCode" (ByRef port As Integer) As Integer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnTray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTray.Click
        ' Hides the button and form!
        Hide()
    End Sub

    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Hides the icon from the system tray
        NotifyIcon1.Visible = False

        ' Stop timer.
        Timer1.Enabled = False

    End Sub
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        NotifyIcon1.Text = "Rad Service Information"

        CheckStatus()

        ' Start timer.
        Timer1.Enabled = True

        ' Begin with the form hidden
        Me.Hide()

    End Sub
    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick

        NotifyIcon1.Visible = False
        ' Showing the window raises VisibleChanged, which reruns CheckStatus and may turn the icon
        ' back on.
        Me.Show()

    End Sub
    Protected Sub Shutdown()
        ' Hides the icon from the system tray
        NotifyIcon1.Visible = False

        ' Stop timer.
        Timer1.Enabled = False

        ' End this application
        Application.Exit()
    End Sub

    Private Sub exitMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles exitMenuItem.Click
        Call Shutdown()
    End Sub
    Private Sub MainForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Hide the Tray icon if the Main Form is visible

        CheckStatus()

    End Sub
    Private Sub CheckStatus()

        ' The port is read back after the call, so 999 is only the value sent in.
        Dim port As Integer = 999
        Dim units As Integer
        units = GetStatusCode(port)

        ' Failure is tested first, so the unit count is ignored when the returned port is zero or
        ' less.
        If port <= 0 Then
            Label1.Text = "Rad Service Failed to Start."
            Label2.Text = ""
            ' In the failure and no-unit cases the icon is forced on even while the window is
            ' showing.
            NotifyIcon1.Visible = True
        ElseIf units = 0 Then
            Label1.Text = "Rad Service started on port " & port
            Label2.Text = "No Rad Units are attached."
            NotifyIcon1.Visible = True
        ElseIf units = 1 Then
            Label1.Text = "Rad Service started on port " & port
            Label2.Text = "A Rad Unit is attached."
            ' With one or more units, the icon appears only while the window is hidden.
            NotifyIcon1.Visible = Not (Me.Visible)
        Else
            Label1.Text = "Rad Service started on port " & port
            ' For example, units = 3 gives "3 Rad Units are attached."
            Label2.Text = units & " Rad Units are attached."
            NotifyIcon1.Visible = Not (Me.Visible)
        End If
    End Sub
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        CheckStatus()

    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub
End Class
