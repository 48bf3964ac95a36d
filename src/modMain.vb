''' <summary>
''' Start of the program, and what both forms share: the connection string and the page fetch.
''' </summary>
Module modMain
    ' Starts as the saved string, so closing the connection dialog with its X still connects.
    Public ConnectionStringMSQL As String = My.Settings.ConnectionString

    Sub Main()
        Application.Run(New frmUploader)
    End Sub

    Public Function GetPageAsString(ByVal address As Uri) As String
        Using client As New Net.WebClient
            Return client.DownloadString(address)
        End Using
    End Function
End Module
