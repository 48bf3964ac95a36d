' Lets the user choose or edit a database connection string before the program connects. On load
' it fills the text box from saved settings and starts a one-second countdown. If the countdown
' reaches zero, the current text goes to ConnectionStringMSQL and the form closes without saving
' it. The stop button halts the countdown, and the proceed button both hands over and saves the
' string.
Imports qlib

Public Class frmConnectionSettings

    Dim qFunctions As New QClass 'qlib.QClass

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The label text is converted to an integer each tick, so a label showing 5 reaches 0
        ' after five ticks.
        Dim timeDisplay As Integer = lblConnectionTime.Text
        timeDisplay -= 1
        lblConnectionTime.Text = timeDisplay
        Label1.Text = "Will automatically connect in "
        lblConnectionTime.Refresh()
        If timeDisplay = 0 Then
            ' Unlike btnProceed_Click, this path does not write the string to My.Settings.
            ConnectionStringMSQL = txtConnectionString.Text
            Close()
        End If
    End Sub

    Private Sub frmConnectionSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        txtConnectionString.Text = My.Settings.ConnectionString
        Timer1.Interval = 1000
        Timer1.Start()
    End Sub

    Private Sub btnStopCountdown_Click(sender As Object, e As EventArgs) Handles btnStopCountdown.Click
        Timer1.Stop()
    End Sub

    Private Sub cboConnection_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboConnection.SelectedIndexChanged

        ' With no selection (index -1), no case matches and the text box keeps its current value.
        Select Case cboConnection.SelectedIndex
            Case 0
                txtConnectionString.Text = "Data Source=(localdb)\v11.0;Initial Catalog=GPS;Integrated Security=true;AttachDbFileName=C:\databases\GPS.mdf"
            Case 1
                txtConnectionString.Text = "Server=dbserver.example\SQLINSTANCE;Database=GPS;User Id=sa;Password=YOUR_PASSWORD;"
            Case 2
                txtConnectionString.Text = "Data Source=(localdb)\v11.0;Initial Catalog=GPS;Integrated Security=true;AttachDbFileName=C:\Users\user01\AppData\Local\Microsoft\Microsoft SQL Server Local DB\Instances\v11.0\gps.MDF"
        End Select

    End Sub


    Private Sub btnProceed_Click(sender As Object, e As EventArgs) Handles btnProceed.Click
        ConnectionStringMSQL = txtConnectionString.Text
        ' Saving here means the next load starts from this string.
        My.Settings.ConnectionString = txtConnectionString.Text
        My.Settings.Save()
        Me.Close()
    End Sub
End Class
