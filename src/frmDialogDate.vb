''' <summary>
''' Dialog that picks the "Upload Newer than" date and time, starting from the box's text.
''' </summary>
Public Class frmDialogDate

    Public Sub New(ByVal strDate As String)
        InitializeComponent()
        dtpNewerThan.Value = CDate(strDate)
    End Sub

    ''' <summary>The picked date and time, as text in the form that the main form's Load uses.</summary>
    Public ReadOnly Property UserSelected() As String
        Get
            Return CStr(dtpNewerThan.Value)
        End Get
    End Property
End Class
