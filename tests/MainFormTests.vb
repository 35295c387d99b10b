Imports System.IO

' Drives MainForm through its events, with the Rad.dll stand-in reading the file named by RAD_STATUS.
Public Class MainFormTests
    ''' <summary>
    ''' One status file in the temp folder is shared by every test; ShowForm rewrites it before each
    ''' form is built, so no test depends on what an earlier one left there.
    ''' </summary>
    Private Shared ReadOnly StatusFile As String = Path.Combine(Path.GetTempPath(), "rad-status-tests.txt")

    ''' <summary>
    ''' The shared constructor runs before the class's first test creates any MainForm, so every
    ''' form sees RAD_STATUS already pointing at StatusFile.
    ''' </summary>
    Shared Sub New()
        Environment.SetEnvironmentVariable("RAD_STATUS", StatusFile)
    End Sub

    ' Writes "port units" for the stand-in, or removes the file when status is Nothing.
    Private Shared Sub SetStatus(status As String)
        ' Deleting the file gives the form no status to read; File.Delete does not throw if the
        ' file is already gone.
        If status Is Nothing Then File.Delete(StatusFile) Else File.WriteAllText(StatusFile, status)
    End Sub

    Private Shared Function ShowForm(status As String) As MainForm
        SetStatus(status)
        Dim form As New MainForm()
        form.Show()
        ' Pumping pending window messages lets handlers queued by Show run before the caller reads
        ' labels or the icon.
        Application.DoEvents()
        Return form
    End Function

    <Fact>
    Public Sub Start_ShowsWindowReadsStatusAndStartsTimer()
        Using form = ShowForm("8080 2")
            Assert.True(form.Visible)
            Assert.Equal("Rad Service Information", form.NotifyIcon1.Text)
            Assert.Equal("Rad Service started on port 8080", form.Label1.Text)
            Assert.Equal("2 Rad Units are attached.", form.Label2.Text)
            Assert.True(form.Timer1.Enabled)
            Assert.Equal(1000, form.Timer1.Interval)
        End Using
    End Sub

    ''' <summary>
    ''' In these rows the tray icon stays visible while the window is shown only when the service
    ''' failed or no units are attached; after Hide it is visible in every row.
    ''' </summary>
    <Theory>
    <InlineData(Nothing, "Rad Service Failed to Start.", "", True)>
    <InlineData("0 3", "Rad Service Failed to Start.", "", True)>
    <InlineData("8080 0", "Rad Service started on port 8080", "No Rad Units are attached.", True)>
    <InlineData("8080 1", "Rad Service started on port 8080", "A Rad Unit is attached.", False)>
    <InlineData("8080 5", "Rad Service started on port 8080", "5 Rad Units are attached.", False)>
    Public Sub Status_LabelsAndIconFollowCheckStatus(status As String, line1 As String, line2 As String, iconWhileShown As Boolean)
        Using form = ShowForm(status)
            Assert.Equal(line1, form.Label1.Text)
            Assert.Equal(line2, form.Label2.Text)
            Assert.Equal(iconWhileShown, form.NotifyIcon1.Visible)
            form.Hide()
            Assert.True(form.NotifyIcon1.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Refresh_TimerTickRereadsStatus()
        Using form = ShowForm("8080 0")
            SetStatus("9090 3")
            ' The timer ticks every 1000 ms, so a 3-second deadline with 50 ms polls allows for at
            ' least one tick; the loop exits as soon as the label changes, and the asserts still
            ' fail if it never does.
            Dim until = DateTime.Now.AddSeconds(3)
            While form.Label2.Text <> "3 Rad Units are attached." AndAlso DateTime.Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            End While
            Assert.Equal("Rad Service started on port 9090", form.Label1.Text)
            Assert.Equal("3 Rad Units are attached.", form.Label2.Text)
        End Using
    End Sub

    <Fact>
    Public Sub OkButton_HidesWindowToTray()
        Using form = ShowForm("8080 1")
            form.btnTray.PerformClick()
            Assert.False(form.Visible)
            Assert.True(form.NotifyIcon1.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TrayIconDoubleClick_ShowsWindowAgain()
        Using form = ShowForm("8080 1")
            form.Hide()
            SetStatus("8080 2")
            ' A user's double-click on the tray icon reaches the NotifyIcon's OnDoubleClick.
            GetType(NotifyIcon).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                .Invoke(form.NotifyIcon1, {EventArgs.Empty})
            ' Showing the window again rereads the status file, so the label reflects "8080 2"
            ' written while hidden, and the tray icon is hidden.
            Assert.True(form.Visible)
            Assert.Equal("2 Rad Units are attached.", form.Label2.Text)
            Assert.False(form.NotifyIcon1.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub CloseThisIconAndClosingWindow_HideIconAndStopTimer()
        Using form = ShowForm("8080 0")
            ' The exit menu item and closing the window are checked on separate fresh forms, so
            ' each path must stop the timer and hide the icon on its own.
            form.exitMenuItem.PerformClick()
            Assert.False(form.NotifyIcon1.Visible)
            Assert.False(form.Timer1.Enabled)
        End Using
        Using form = ShowForm("8080 0")
            form.Close()
            Assert.False(form.NotifyIcon1.Visible)
            Assert.False(form.Timer1.Enabled)
        End Using
    End Sub
End Class
