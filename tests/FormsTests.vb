Imports WebUploader

''' <summary>The jobs that need no database: the connection dialog, the date dialog, Configuration.</summary>
Public Class FormsTests

    <Fact>
    Public Sub CountdownConnectsWithTheShownStringWithoutSavingIt()
        ' Saving a distinct value first lets the last assertion tell the saved string apart from
        ' the shown one.
        Global.WebUploader.My.Settings.ConnectionString = "Server=saved"
        Using dialog As New frmConnectionSettings
            dialog.Show()
            dialog.txtConnectionString.Text = "Server=shown"
            ' The test expects the countdown to run out from this value and to connect within
            ' PumpUntil's 15 seconds.
            dialog.lblConnectionTime.Text = "1"
            ' The dialog counts as done whether it is closed or only hidden.
            PumpUntil(Function() dialog.IsDisposed OrElse Not dialog.Visible)
        End Using
        Assert.Equal("Server=shown", ConnectionStringMSQL)
        Assert.Equal("Server=saved", Global.WebUploader.My.Settings.ConnectionString)
    End Sub

    <Fact>
    Public Sub StopCountdownHaltsIt()
        Using dialog As New frmConnectionSettings
            dialog.Show()
            dialog.btnStopCountdown.PerformClick()
            Dim shown As String = dialog.lblConnectionTime.Text
            ' Pumping messages for 1.5 seconds gives any running countdown time to tick, so an
            ' unchanged label shows that it has halted.
            Dim until As Date = Now.AddSeconds(1.5)
            PumpUntil(Function() Now > until)
            Assert.Equal(shown, dialog.lblConnectionTime.Text)
            Assert.True(dialog.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub PresetFillsTheBoxAndProceedUsesAndSavesIt()
        Using dialog As New frmConnectionSettings
            dialog.Show()
            dialog.btnStopCountdown.PerformClick()
            dialog.cboConnection.SelectedIndex = 1
            Assert.Equal("Server=dbserver.example\SQLINSTANCE;Database=GPS;User Id=sa;Password=YOUR_PASSWORD;", dialog.txtConnectionString.Text)
            dialog.txtConnectionString.Text = "Server=typed"
            dialog.btnProceed.PerformClick()
        End Using
        Assert.Equal("Server=typed", ConnectionStringMSQL)
        ' Reload rereads the stored settings, so the check below sees what was saved rather than
        ' only the value held in memory.
        Global.WebUploader.My.Settings.Reload()
        Assert.Equal("Server=typed", Global.WebUploader.My.Settings.ConnectionString)
    End Sub

    <Fact>
    Public Sub PickedDateFillsTheNewerThanBox()
        Using form As New frmUploader
            Dim picked As New Date(2026, 3, 4, 5, 6, 7)
            ' frmDialogDate passes this text through CDate, so it must hold a date written in the
            ' current culture.
            form.txtNewerThan.Text = CStr(Now)
            ' This is set up before the call because the date dialog is modal, and the timer fires
            ' inside the dialog's message loop.
            WhenShown(Function(f) TypeOf f Is frmDialogDate, Sub(f)
                                                                   CType(f, frmDialogDate).dtpNewerThan.Value = picked
                                                                   CType(f, frmDialogDate).btnOK.PerformClick()
                                                               End Sub)
            CallPrivate(form, "txtNewerThan_Click", form.txtNewerThan, EventArgs.Empty)
            ' UserSelected gives CStr of the picker's value, so the box should hold CStr(picked).
            Assert.Equal(CStr(picked), form.txtNewerThan.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ConfigurationSetsTheUsageLogFileAndCancelKeepsIt()
        Global.WebUploader.My.Settings.UsageLogFile = "/tmp/old.log"
        Using form As New frmUploader
            WhenShown(Function(f) f.Text = "Configuration", Sub(f) Answer(f, "/tmp/usage-test.log", True))
            form.ConfigurationToolStripMenuItem.PerformClick()
            Assert.Equal("/tmp/usage-test.log", Global.WebUploader.My.Settings.UsageLogFile)
            Assert.Equal("/tmp/usage-test.log", form.txtLogFile.Text)
            Assert.Equal("/tmp/usage-test.log", form.txtWebUploadUpdateLog.Text)

            ' Cancel must leave the setting as the first round set it.
            WhenShown(Function(f) f.Text = "Configuration", Sub(f) Answer(f, "/tmp/other.log", False))
            form.ConfigurationToolStripMenuItem.PerformClick()
            Assert.Equal("/tmp/usage-test.log", Global.WebUploader.My.Settings.UsageLogFile)
        End Using
    End Sub

    Private Shared Sub Answer(ByVal box As Form, ByVal text As String, ByVal ok As Boolean)
        ' Single throws unless the box has exactly one TextBox and exactly one button with that
        ' caption, and either failure fails the test.
        box.Controls.OfType(Of TextBox).Single().Text = text
        box.Controls.OfType(Of Button).Single(Function(b) b.Text = If(ok, "OK", "Cancel")).PerformClick()
    End Sub
End Class
