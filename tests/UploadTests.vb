Imports qlib
Imports WebUploader

''' <summary>
''' The jobs that run through the stand-ins that stubs/start brings up: the main form's load, Start
''' and Stop, the usage stamp, the upload by URL and the car filter.
''' </summary>
Public Class UploadTests
    Implements IDisposable

    Private Const StandIn As String = "Server=127.0.0.1,1433;Database=GPS;User Id=sa;Password=x;"
    Private ReadOnly qFunctions As New QClass
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own form, loaded afresh by
    ''' the constructor and disposed in Dispose.
    ''' </summary>
    Private ReadOnly form As New frmUploader
    Private ReadOnly startedWhenShown As Boolean

    Public Sub New()
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:8080")
        ' Every sample row pending again, and nothing on the web server stand-in.
        qFunctions.CreateCommand("UPDATE GPS SET WebUploaded = NULL", StandIn)
        qFunctions.CreateCommand("DELETE FROM uploads", StandIn)
        ' A fresh temporary file for each test keeps the usage stamp away from any real log.
        Global.WebUploader.My.Settings.UsageLogFile = IO.Path.GetTempFileName()
        ' This is registered before Show, so the timer is already polling when the connection
        ' dialog opens during the form's load.
        WhenShown(Function(f) TypeOf f Is frmConnectionSettings, Sub(f)
                                                                      CType(f, frmConnectionSettings).txtConnectionString.Text = StandIn
                                                                      CType(f, frmConnectionSettings).btnProceed.PerformClick()
                                                                  End Sub)
        form.Show()
        ' The Stop button becoming visible is taken as the sign that loading has finished and the
        ' timer has started.
        PumpUntil(Function() form.btnStop.Visible)
        ' This is read before the Stop below, for use in StartAndStopTheTimer.
        startedWhenShown = form.Timer1.Enabled
        ' The tests call the tick's work themselves.
        form.Timer1.Stop()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    Private Function Ids(ByVal query As String) As String
        ' Takes the first column of each row, in the query's order, and joins the values with
        ' commas; an empty table gives an empty string.
        Return String.Join(",", qFunctions.getDataGridRows(query, StandIn).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()))
    End Function

    Private Function Uploaded() As String
        Return Ids("SELECT id FROM uploads ORDER BY id")
    End Function

    Private Function Tagged() As String
        Return Ids("SELECT id FROM GPS WHERE WebUploaded = 1 ORDER BY id")
    End Function

    ''' <summary>Ticks the cars whose ID fits and unticks the rest.</summary>
    Private Sub TickCars(ByVal fits As Func(Of Integer, Boolean))
        For Each row As DataGridViewRow In form.dgCars.Rows
            row.Cells("Choose").Value = fits(CInt(row.Cells("ID").Value))
        Next
    End Sub

    <Fact>
    Public Sub LoadListsTheCarsWithATickColumnAndATickCountsThePendingRows()
        Assert.Equal(StandIn, form.txtConnectionString.Text)
        Assert.Equal({"ABC 1234", "DEF 9012", "XYZ 5678"}, form.dgCars.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("PlateNumber").Value.ToString()).OrderBy(Function(p) p))
        Assert.IsType(Of DataGridViewCheckBoxColumn)(form.dgCars.Columns("Choose"))
        Assert.Equal("Tick", form.dgCars.Columns("Choose").HeaderText)
        Assert.Equal("msantos", form.dgCars.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("PlateNumber").Value = "XYZ 5678").Cells("UserName").Value)

        CallPrivate(form, "getTransaction")
        ' The constructor made every sample row pending, and the test expects seven of them to be
        ' counted.
        Assert.Equal("Uploading 7 records", form.lblcount.Text)
    End Sub

    <Fact>
    Public Sub StartAndStopTheTimer()
        Assert.True(startedWhenShown)
        form.btnStop.PerformClick()
        Assert.False(form.Timer1.Enabled)
        Assert.True(form.btnStart.Visible)
        form.btnStart.PerformClick()
        Assert.True(form.Timer1.Enabled)
        Assert.True(form.btnStop.Visible)
    End Sub

    <Fact>
    Public Sub UsageStampSetsLogDateAndCreatesThenStampsTheFile()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".log")
        Global.WebUploader.My.Settings.UsageLogFile = path
        ' The tick hands the form back at once; its stamp follows ten seconds on.
        Dim started As Date = Now
        CallPrivate(form, "Timer1_Tick", form.Timer1, EventArgs.Empty)
        ' The tick must hand control back within five seconds; the file and the stamp come later,
        ' so they are waited for below.
        Assert.InRange(Now - started, TimeSpan.Zero, TimeSpan.FromSeconds(5))
        PumpUntil(Function() IO.File.Exists(path))
        Assert.InRange(CDate(qFunctions.GetScalar("SELECT logDate FROM logSystem WHERE logName = 'WEBUPLOADER'", StandIn)), Now.AddMinutes(-1), Now.AddMinutes(1))

        ' Backdating the file lets the check below see that UpdateLogFile wrote a new time.
        IO.File.SetLastWriteTime(path, New Date(2000, 1, 1))
        CallPrivate(form, "UpdateLogFile", path)
        Assert.InRange(IO.File.GetLastWriteTime(path), Now.AddMinutes(-1), Now)
    End Sub

    <Fact>
    Public Sub UploadByUrlSendsTagsOnceIncrementAnsweredOkAndShowsNewestFirst()
        CallPrivate(form, "getTransaction")
        ' The first pass is expected to send and tag only the three rows 86805 to 86807.
        Assert.Equal("86805,86806,86807", Uploaded())
        Assert.Equal("86805,86806,86807", Tagged())
        Assert.Contains("-> ,86807,86806,86805", form.lblIDList.Text)

        ' The grid's sort key is stamped to the second.
        Dim secondBatch As Date = Now.AddSeconds(1.1)
        PumpUntil(Function() Now > secondBatch)
        CallPrivate(form, "getTransaction")
        Assert.Equal("86802,86803,86804,86805,86806,86807", Tagged())
        Assert.Equal(6, form.dgTransaction.Rows.Count)
        ' The newest batch comes first in the grid, so row 0 holds one of the rows 86802 to 86804.
        Assert.InRange(CInt(form.dgTransaction.Rows(0).Cells("ID").Value), 86802, 86804)
    End Sub

    <Fact>
    Public Sub DuplicateEntryIsTaggedAtOnceWhileOkWaitsForIncrement()
        ' With 86807 already stored, UploadServer answers that row with a Duplicate entry line,
        ' while 86805 and 86806 get OK.
        qFunctions.CreateCommand("INSERT INTO uploads (id) VALUES (86807)", StandIn)
        CallPrivate(form, "UploadGPS2WebServer")
        Assert.Equal("86805,86806,86807", Uploaded())
        ' Only the duplicate is tagged in this pass, and the test expects the rows answered OK to
        ' wait for the increment.
        Assert.Equal("86807", Tagged())
    End Sub

    <Fact>
    Public Sub OnlyRowsNewerThanTheBoxAreSentAndTheGridKeepsRowsRows()
        ' The box's date written day first, as this machine's culture may write it.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' en-GB writes dates day first, so the box's text below takes that form through the
        ' implicit conversion from Date to String.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            form.txtNewerThan.Text = DateAdd(DateInterval.Minute, -45, Now)
            ' An nudRows value of 1 is expected to limit the grid to one row, even though two rows
            ' are sent.
            form.nudRows.Value = 1
            CallPrivate(form, "UploadGPS2WebServer")
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Assert.Equal("86806,86807", Uploaded())
        Assert.Equal(1, form.dgTransaction.Rows.Count)

        ' A failed pass says why.
        form.txtNewerThan.Text = "not a date"
        CallPrivate(form, "getTransaction")
        Assert.Contains("not a date", form.lblcount.Text)
    End Sub

    <Fact>
    Public Sub CarFilterIncludesOnlyOrExcludesTheTickedCars()
        form.chkUploadAll.Checked = False
        ' Unticking Upload All is expected to show the car list panel.
        Assert.False(form.SplitContainer1.Panel1Collapsed)
        TickCars(Function(id) id = 1)
        ' Clicks Yes on the first form that shows such a button; Replace drops the ampersand that
        ' a mnemonic may add to the caption.
        WhenShown(Function(f) f.Controls.OfType(Of Button).Any(Function(b) b.Text.Replace("&", "") = "Yes"),
                  Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Yes").PerformClick())
        CallPrivate(form, "dgCars_Click", form.dgCars, EventArgs.Empty)
        Assert.True(form.rdoInclude.Checked)
        form.btnApplyFilter.PerformClick()
        CallPrivate(form, "UploadGPS2WebServer")
        ' The test expects car 1's rows to be 86801 and 86804.
        Assert.Equal("86801,86804", Uploaded())

        TickCars(Function(id) id <> 1)
        form.rdoExclude.Checked = True
        ' Remove comes before Apply, so the new ticks and the new mode replace the earlier filter.
        form.btnRemoveFilter.PerformClick()
        form.btnApplyFilter.PerformClick()
        CallPrivate(form, "UploadGPS2WebServer")
        ' Cars 2 and 3 left out: car 4's row joins car 1's.
        Assert.Equal("86801,86804,86807", Uploaded())

        ' No car ticked: Include Only sends none, Exclude leaves every car in.
        TickCars(Function(id) False)
        form.rdoInclude.Checked = True
        form.btnRemoveFilter.PerformClick()
        form.btnApplyFilter.PerformClick()
        ' The label is cleared so that leaving it untouched shows the pass sent nothing.
        form.lblcount.Text = ""
        CallPrivate(form, "UploadGPS2WebServer")
        Assert.Equal("", form.lblcount.Text)
        Assert.Equal("86801,86804,86807", Uploaded())
        form.rdoExclude.Checked = True
        CallPrivate(form, "UploadGPS2WebServer")
        ' Exclude with no car ticked lets 86803, 86805 and 86806 through as well.
        Assert.Equal("86801,86803,86804,86805,86806,86807", Uploaded())
    End Sub
End Class
