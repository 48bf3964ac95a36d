Imports System.Reflection

' The forms are driven from one thread, one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Helpers

    ''' <summary>Once a form that fits opens (a dialog shown modally included), runs the action on it.</summary>
    Public Sub WhenShown(ByVal fits As Func(Of Form, Boolean), ByVal action As Action(Of Form))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim found As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso fits(f))
                                   If found Is Nothing Then Return
                                   timer.Stop()
                                   action(found)
                               End Sub
        timer.Start()
    End Sub

    Public Sub PumpUntil(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 15)
        Dim limit As Date = Now.AddSeconds(seconds)
        While Not done() AndAlso Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Assert.True(done(), "timed out")
    End Sub

    ''' <summary>Calls one of the form's own private members, as its events do.</summary>
    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, args)
    End Function
End Module
