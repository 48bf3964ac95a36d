' Runs a timed loop that reads GPS rows not yet marked uploaded from a SQL Server table, sends
' them to a web server and then sets WebUploaded = 1 on the rows sent. Every ten seconds
' Timer1_Tick calls getTransaction, which counts pending rows and calls UploadGPS2WebServer once a
' batch is full or three minutes have passed; ten seconds later the tick stamps a usage log. Rows
' go out either one URL request per row or by filling and submitting a page in WebBrowser1, whose
' DocumentCompleted handler finishes the send. strUploadIDList collects sent IDs until
' TagUploadedIDList writes them to the table, and the args array carries status text to UIUpdate
' through Me.Invoke.
Imports System.Threading
Imports qlib

Public Class frmUploader
    Inherits System.Windows.Forms.Form
    Private qFunctions As New QClass
    Private strLogUsageFile As String
    Private timeStart As Date
    ''' <summary>
    ''' Four slots, indexes 0 to 3, one for each parameter of DelegateUIUpdate; slot 1 is filled
    ''' only by TagUploadedIDList and keeps its text across ticks.
    ''' </summary>
    Private args As String() = New String(3) {}
    Public Delegate Sub DelegateUIUpdate(ByVal strClock As String, _
        ByVal strIDList As String, _
        ByVal strLabel3 As String, _
        ByVal strCounter As String
        )
    ''' <summary>
    ''' Pipe-separated fields of the last row read, in the column order of dgTransaction; the last
    ''' field is the read time stamp.
    ''' </summary>
    Private strGPSData As String
    ''' <summary>
    ''' Each ID has a comma in front of it, as ",12,15", so TagUploadedIDList drops the first
    ''' character.
    ''' </summary>
    Private strUploadIDList As String = ""
    ''' <summary>
    ''' Ticked car IDs joined by commas with no trailing comma, placed straight into the SQL text of
    ''' the upload query.
    ''' </summary>
    Private strPickedCarID As String
    ''' <summary>
    ''' Set by WebBrowser1_DocumentCompleted and polled by holdBrowserPage.
    ''' </summary>
    Private fullyLoaded As Boolean
    ''' <summary>
    ''' The last submitted row without its time stamp, so one row is not added to the grid or
    ''' submitted twice in a row.
    ''' </summary>
    Private strPreviousGPSData As String
    Private Sub frmUploader_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' The connection dialog runs before any setting is read, so changes made there are seen
        ' below.
        Dim a As New frmConnectionSettings
        a.ShowDialog()
        strLogUsageFile = My.Settings.UsageLogFile
        txtWebUploadUpdateLog.Text = strLogUsageFile
        txtLogFile.Text = strLogUsageFile

        ' The queries in this form all use ConnectionStringMSQL; the setting only fills the text
        ' box.
        If My.Settings.ConnectionString.Length = 0 Then
            My.Settings.ConnectionString = ConnectionStringMSQL
            My.Settings.Save()
            txtConnectionString.Text = ConnectionStringMSQL
        End If
        txtConnectionString.Text = My.Settings.ConnectionString
        ' The text is in this machine's date format and is read back with CDate when uploading.
        txtNewerThan.Text = DateAdd(DateInterval.Day, -2, Now)
        Createdgv_Transaction()

        If My.Settings.UsageLogFile.ToString.Length < 1 Then
            ConfigurationToolStripMenuItem_Click(Nothing, Nothing)
        End If


        Me.Text = Me.Text & " ->" & Now.ToLongDateString & " - " & Now.ToLongTimeString


        nudIncrement.Value = 3
        ' The grid must be bound first so the Choose and PlateNumber columns exist when
        ' SetupDataGridView sizes them by name.
        RefreshdgCars()
        SetupDataGridView(dgCars)


    End Sub


    Private Sub getTransaction()
        Dim d As New DelegateUIUpdate(AddressOf UIUpdate)



        ' Only the count is read here; the rows themselves are read by UploadGPS2WebServer.
        Dim q As String = " SELECT COUNT(*) FROM GPS WHERE WebUploaded IS NULL AND id  > 86796  AND YEAR(GPSTIME) >= YEAR(GETDATE()) -1"


        lblElapsed.Text = DateDiff(DateInterval.Minute, timeStart, Now).ToString & " Min"

        args(3) = DateDiff(DateInterval.Minute, timeStart, Now)

        Dim intResult As Integer = qFunctions.GetScalar(q, ConnectionStringMSQL)
        lblcount.Text = intResult.ToString & " records"


        ' Example with nudIncrement at 3: two pending rows one minute after timeStart wait, but at
        ' three minutes those two are sent.
        If intResult >= nudIncrement.Value Or DateDiff(DateInterval.Minute, timeStart, Now) >= 3 Then
            ' The clock restarts even when nothing is pending, and the exit then skips the label
            ' update for this tick.
            timeStart = Now
            If intResult = 0 Then Exit Sub
            lblcount.Text = "Uploading " & lblcount.Text
            ' Lets the label repaint before the upload holds the UI thread.
            Application.DoEvents()
            UploadGPS2WebServer()
            timeStart = Now
        End If

        args(0) = DateTime.Now.ToLongTimeString
        args(2) = ""
        args(3) = ""
        ' The tick runs on the UI thread, so the Invoke runs UIUpdate at once with the clock and
        ' the last tagged ID list.
        Me.Invoke(d, args)

    End Sub
    Public Sub UIUpdate(ByVal strClock As String, _
            ByVal strIDList As String, _
            ByVal strLabel3 As String, _
            ByVal strCounter As String)

        lblClock.Text = strClock
        lblIDList.Text = strIDList
        Label3.Text = strLabel3
        Me.Refresh()
    End Sub


    Private Sub Createdgv_Transaction()

        ' The thirteen columns match the thirteen pipe fields of strGPSData by position, because
        ' AddRow2Grid splits that text into cells in order; SortColumn receives the yyyyMMddHHmmss
        ' stamp, which sorts as text in time order.
        dgTransaction.Columns.Add("ID", "ID")

        dgTransaction.Columns.Add("CarID", "CarID")
        dgTransaction.Columns.Add("gpsTime", "GPSTime")
        dgTransaction.Columns.Add("Lat", "Lat")
        dgTransaction.Columns.Add("Lon", "Lon")
        dgTransaction.Columns.Add("Speed", "Speed")
        dgTransaction.Columns.Add("Power", "Power")
        dgTransaction.Columns.Add("ACC", "ACC")
        dgTransaction.Columns.Add("Door", "Door")
        dgTransaction.Columns.Add("CityID", "CityID")
        dgTransaction.Columns.Add("BarangayID", "BarangayID")
        dgTransaction.Columns.Add("StreetID", "StreetID")
        dgTransaction.Columns.Add("SortColumn", "Sort")
        SetupDataGridView(dgTransaction)
    End Sub
    Private Function RefreshdgCars() As Integer
        Dim intRow As Integer = 0

        Try


            Dim q As String = " "
            q += "  SELECT "
            ' A constant bit column gives the bound grid a tick box column named Choose, which
            ' LoopThruDG_PickedCarID reads.
            q += "       CAST(0 AS BIT)  AS Choose"
            q += "       ,A.[PlateNumber]"
            q += "       ,B.[UserName]"
            q += "       ,A.[ID] "
            q += "       ,A.[PhoneNumber]"
            q += "  FROM Cars A "
            q += " LEFT OUTER JOIN GPSUser B ON A.OwnerCode = B.ID "
            q += " WHERE  A.UserType = 1"


            dgCars.DataSource = qFunctions.getDataGridRows(q, ConnectionStringMSQL)
            intRow = dgCars.RowCount
        Catch ex As System.Data.SqlClient.SqlException
            ' Error number 10060 is shown as a lost connection and closes the form; any other SQL
            ' error is only shown. The function then returns 0.
            If ex.Number = 10060 Then
                MsgBox("Internet Slow or Disconnected", MsgBoxStyle.Exclamation, "!")
                Me.Close()
            Else
                MsgBox("Refreshdg  " & ex.Message)
            End If

        End Try


        Return intRow
    End Function

    Private Function LoopThruDG_PickedCarID(ByVal _dg As DataGridView)
        Dim tempRow As DataGridViewRow
        Dim intCounter As Integer
        strPickedCarID = ""

        ' Example: rows with IDs 4 and 9 ticked give "4,9," and the trim below leaves "4,9"; the
        ' return value is the tick count, 2.
        For Each tempRow In _dg.Rows
            If tempRow.Cells("Choose").Value = True Then
                intCounter += 1
                strPickedCarID += tempRow.Cells("ID").Value.ToString & ","
            End If

        Next
        If strPickedCarID.Length > 0 Then
            strPickedCarID = Microsoft.VisualBasic.Left(strPickedCarID, strPickedCarID.Length() - 1)
        End If

        Return intCounter
    End Function
    Private Sub UploadGPS2WebServer()


        Try
            ' Takes at most nudIncrement pending rows newer than the chosen date, newest first
            ' because of the ORDER BY below.
            Dim q As String = " SELECT TOP " & nudIncrement.Value.ToString & " * FROM GPS WHERE WebUploaded IS NULL  "
            q &= " AND GPSTIME > @NewerThan "

            ' The car filter applies only when Upload All is off and the filter has been applied,
            ' shown by the Apply button being hidden.
            If chkUploadAll.Checked = False And btnApplyFilter.Visible = False Then
                If rdoInclude.Checked Then

                    ' With no car ticked, IN (NULL) matches no row and Exclude leaves every car in.
                    q &= " AND CarID IN (" & If(strPickedCarID = "", "NULL", strPickedCarID) & ") "


                ElseIf strPickedCarID <> "" Then
                    q &= " AND NOT CarID IN (" & strPickedCarID & ") "


                End If

            End If


            q &= " ORDER BY gpsTime DESC"
            Dim strUploadURL As String = ""

            Dim cn As New SqlClient.SqlConnection(ConnectionStringMSQL)
            Using (cn)


                Dim cm As New SqlClient.SqlCommand(q, cn)
                ' txtNewerThan holds the date as this machine's culture writes it; it goes to the
                ' server as a date, so the server's own date format plays no part.
                cm.Parameters.AddWithValue("@NewerThan", CDate(txtNewerThan.Text.Trim))
                cm.Connection.Open()
                Dim dr As SqlClient.SqlDataReader = cm.ExecuteReader
                Dim intCounter As Integer = 0
                strGPSData = ""
                While dr.Read
                    intCounter += 1

                    ' Rebuilt on each row, so after the loop it holds only the last row read,
                    ' which the page method submits.
                    strGPSData = dr("id").ToString() & "|" _
                    & dr("Carid").ToString() & "|" _
                    & CDate(dr("gpstime")).ToString("yyyy-MM-dd HH:mm:ss") & "|" _
                    & dr("Latitude").ToString() & "|" _
                    & dr("Longitude").ToString() & "|" _
                    & dr("Speed").ToString() & "|" _
                    & dr("Power").ToString() & "|" _
                    & dr("Acc").ToString() & "|" _
                    & dr("Door").ToString() & "|" _
                    & dr("CityID").ToString() & "|" _
                    & dr("BarangayID").ToString() & "|" _
                    & dr("StreetID").ToString() & "|" _
                    & Now.ToString("yyyyMMddHHmmss")

                    strUploadURL = " http://fleetserver.example/root/upload.php?p=sample"
                    strUploadURL &= "&id=" & dr("id").ToString
                    strUploadURL &= "&deviceid=" & dr("Carid").ToString
                    strUploadURL &= "&gpstime=" & CDate(dr("gpstime")).ToString("yyyy-MM-dd HH:mm:ss")
                    strUploadURL &= "&lat=" & dr("Latitude").ToString
                    strUploadURL &= "&lng=" & dr("Longitude").ToString
                    strUploadURL &= "&speed=" & dr("Speed").ToString
                    strUploadURL &= "&power=" & dr("power").ToString
                    strUploadURL &= "&engine=" & dr("Acc").ToString
                    strUploadURL &= "&streetid=" & dr("StreetID").ToString
                    strUploadURL &= "&barangayid=" & dr("BarangayID").ToString
                    strUploadURL &= "&cityid=" & dr("CityID").ToString

                    ' Compared without the upload time stamp, which differs on every read.
                    If strGPSData.Remove(strGPSData.LastIndexOf("|")) <> strPreviousGPSData Then AddRow2Grid(strGPSData, dgTransaction)

                    If radMethodURL.Checked Then
                        Dim strHTML As String = ""
                        ' An ID already waiting in the list is not requested again; strHTML stays
                        ' empty and neither reply check below adds it.
                        If Not strUploadIDList.Contains(dr("id").ToString()) Then
                            strHTML = GetPageAsString(New Uri(strUploadURL))
                        End If

                        ' The server already has this row, so the list, this ID included, is
                        ' marked uploaded at once.
                        If strHTML.ToUpper.Contains("DUPLICATE ENTRY") Then
                            strUploadIDList &= "," & dr("ID").ToString
                            TagUploadedIDList()
                        End If
                        If strHTML.ToUpper.Contains("OK") Then
                            strUploadIDList &= "," & dr("ID").ToString
                        End If

                        ' The leading comma adds an empty first part: with nudIncrement 3,
                        ' ",5,6,7" splits into 4 parts, so the batch is marked and reading stops.
                        If strUploadIDList.Split(",").Length >= (nudIncrement.Value + 1) Then
                            TagUploadedIDList()
                            Exit While
                        End If
                    Else
                        ' The page method posts only the last row read, so only its ID waits for
                        ' the tag after Submit.
                        strUploadIDList = "," & dr("ID").ToString
                    End If

                    ' Reading stops after nudIncrement rows whatever the replies were.
                    If intCounter >= nudIncrement.Value Then Exit While
                End While


            End Using 'cn

            ' The first checked method wins; the URL method has already sent its rows inside the
            ' loop, so its case does nothing here.
            Select Case True
                Case radMethod1.Checked
                    WebBrowser1.Navigate(txtUploadLink.Text)
                    Threading.Thread.Sleep(30)
                    ' Waits, pumping messages, until DocumentCompleted has filled and submitted
                    ' the page.
                    holdBrowserPage()
                Case radMethodURL.Checked

            End Select
        Catch ex As Exception
            ' Errors only show on the label; IDs already gathered stay in strUploadIDList for a
            ' later mark.
            lblcount.Text &= " - " & ex.Message
        End Try
    End Sub
    Private Sub AddRow2Grid(ByVal _strRowDetails As String, ByVal dgv As DataGridView)


        ' Split gives one string per field, which fills the cells left to right.
        dgv.Rows.Add(Split(_strRowDetails, "|"))
        dgv.ClearSelection()
        Dim RowCountCorrection As Integer = dgv.Rows.Count - 2


        ' When the grid has more rows than nudRows allows, the row at index Count - 2 is selected
        ' and removed.
        If dgv.Rows.Count > nudRows.Value Then

            dgv.Rows(RowCountCorrection).Selected = True
            dgv.CurrentCell = dgv.Rows(RowCountCorrection).Cells(0)


            dgv.Rows.Remove(dgv.SelectedRows(0))
        End If
        ' Sorting on the stamp in descending order puts the latest row at the top, and the view
        ' then scrolls there.
        dgv.Sort(dgv.Columns("SortColumn"), System.ComponentModel.ListSortDirection.Descending)
        If dgv.Rows.Count > 0 Then
            dgv.CurrentCell = dgv.Rows(0).Cells(0)
            dgv.FirstDisplayedScrollingRowIndex = 0
        End If

    End Sub

    '------------------------------------

    Private Sub holdBrowserPage()
        fullyLoaded = False
        Dim x As Integer
        While Not fullyLoaded
            Application.DoEvents()
            x += 1
            ' The cap ends the wait if the page never completes or has no data element, since the
            ' flag then stays False.
            If x > 1000000 Then Exit While
        End While

        ' Reset so the next wait starts from False.
        fullyLoaded = False

    End Sub

    Private Sub TagUploadedIDList()
        If strUploadIDList = "" Then Return
        ' Kept for the next UIUpdate, shown as time and ID list.
        args(1) = Now.ToString("HH:mm:ss") & "-> " & strUploadIDList
        ' Dropping the leading comma turns ",5,6" into "5,6" for the IN list.
        Dim strQuery As String = " UPDATE GPS SET WebUploaded = 1 WHERE id IN (" & strUploadIDList.Remove(0, 1) & ") "
        qFunctions.CreateCommand(strQuery, ConnectionStringMSQL)
        strUploadIDList = ""
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        Dim el As HtmlElement = WebBrowser1.Document.All()("data")

        ' Leaving fullyLoaded False here makes holdBrowserPage run to its cap.
        If el Is Nothing Or strGPSData = "" Then Exit Sub
        fullyLoaded = True
        el.InnerText = strGPSData & vbCr
        ' A row equal to the last one submitted is not clicked again, its ID stays unmarked and
        ' strGPSData keeps its text.
        If strGPSData.Remove(strGPSData.LastIndexOf("|")) <> strPreviousGPSData Then
            WebBrowser1.Document.GetElementById("Submit").InvokeMember("click")
            Thread.Sleep(3)
            strPreviousGPSData = strGPSData.Remove(strGPSData.LastIndexOf("|"))
            strGPSData = ""
            ' Marks the single ID the page method left in strUploadIDList.
            TagUploadedIDList()
        End If
        Application.DoEvents()


    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        btnStart.Visible = False
        btnStop.Visible = True


        ' Ten seconds between checks for pending rows.
        Timer1.Interval = 10000
        Timer1.Start()
    End Sub

    Private Sub frmUploader_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The loop starts as soon as the form is shown, with no click needed.
        btnStart_Click(Nothing, Nothing)

    End Sub
    Private Sub UpdateLogFile(ByVal _strPath As String)

        ' Built from its parts to drop the milliseconds from the time.
        Dim d As Date = New Date(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, Now.Second)

        Try
            ' Stamps the database heartbeat row, then the file times below.
            Dim q As String = " UPDATE logSystem SET logDate = GETDATE() WHERE logName = 'WEBUPLOADER' "
            qFunctions.CreateCommand(q, ConnectionStringMSQL)

            IO.File.SetCreationTime(_strPath, d)


            IO.File.SetLastWriteTime(_strPath, d)
        Catch ex As Exception
            If ex.Message.Contains("Could not find file ") Then

                ' A missing file is created empty; its times are set on the next call.
                Dim fs As System.IO.FileStream = System.IO.File.Create(_strPath)

                fs.Close()

            End If
            ' The error text replaces the path shown in the box.
            txtLogFile.Text = ex.Message
        End Try
    End Sub

    Private Sub ConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigurationToolStripMenuItem.Click
        ' An empty or cancelled answer leaves the usage log file as it is.
        Dim strPath As String = InputBox("Usage log file", "Configuration", My.Settings.UsageLogFile)
        If strPath.Length = 0 Then Return
        My.Settings.UsageLogFile = strPath
        My.Settings.Save()
        ' Timer1_Tick reads the path from My.Settings, so the save above is what changes the
        ' stamped file.
        strLogUsageFile = strPath
        txtLogFile.Text = strPath
        txtWebUploadUpdateLog.Text = strPath
    End Sub
    Private Async Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick


        ' Because the timer keeps firing during the await below, ticks overlap: each tick's stamp
        ' lands at about the time the next tick checks for rows.
        getTransaction()
        ' The usage stamp follows ten seconds later; the wait leaves the form responsive.
        Await Task.Delay(10000)
        UpdateLogFile(My.Settings.UsageLogFile)
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        btnStart.Visible = True
        btnStop.Visible = False
        ' A tick already awaiting still stamps the log after this.
        Timer1.Stop()
    End Sub

    Private Sub txtNewerThan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewerThan.Click
        Dim a As New frmDialogDate(txtNewerThan.Text)
        If a.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The chosen value is kept as text and parsed with CDate at upload time.
            txtNewerThan.Text = a.UserSelected
        End If
    End Sub

    Private Sub chkUploadAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUploadAll.CheckedChanged
        If chkUploadAll.Checked = True Then
            pnlFilter.Enabled = False
        Else
            pnlFilter.Enabled = True
        End If

        ' The filter panel shows only while the filter is enabled.
        SplitContainer1.Panel1Collapsed = Not pnlFilter.Enabled
    End Sub
    Private Sub SetupDataGridView(ByVal _dgv As DataGridView)
        With _dgv.ColumnHeadersDefaultCellStyle
            .BackColor = Color.Navy
            .ForeColor = Color.White
            .Font = New Font(_dgv.Font, FontStyle.Bold)
        End With

        With _dgv
            ' Columns are found by name, so these names must match those from the cars query and
            ' Createdgv_Transaction.
            Select Case _dgv.Name
                Case "dgCars"

                    .Columns("Choose").Width = 47
                    .Columns("PlateNumber").Width = 77

                    .Columns("Choose").HeaderText = "Tick"
                Case "dgTransaction"
                    .Columns("ID").Width = 50
                    .Columns("CarID").Width = 40
                    .Columns("gpsTime").Width = 126
                    .Columns("Lat").Width = 57
                    .Columns("Lon").Width = 66
                    .Columns("Speed").Width = 47
                    .Columns("Power").Width = 46
                    .Columns("ACC").Width = 37
                    .Columns("Door").Width = 35
                    .Columns("StreetID").Width = 60
                    .Columns("BarangayID").Width = 76
                    .Columns("CityID").Width = 47

            End Select
        End With
    End Sub

    Private Sub btnApplyFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyFilter.Click
        btnRemoveFilter.Visible = True
        btnApplyFilter.Visible = False
        ' The ticked cars are read once here; later ticks have no effect until the filter is
        ' applied again.
        LoopThruDG_PickedCarID(dgCars)
    End Sub

    Private Sub btnRemoveFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveFilter.Click
        btnRemoveFilter.Visible = False
        ' The visible Apply button is what tells UploadGPS2WebServer to skip the car filter.
        btnApplyFilter.Visible = True
    End Sub

    Private Sub dgCars_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgCars.Click
        If rdoInclude.Checked = False And rdoExclude.Checked = False Then
            ' Answering No leaves both options unchecked, and the upload then takes the exclude
            ' branch.
            If MsgBox("INCLUDE?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                rdoInclude.Checked = True
            End If
        End If
    End Sub
End Class
