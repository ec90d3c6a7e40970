Friend Module Dialogs
    ''' <summary>
    ''' Runs a click that shows a modal message box, closes the box, and tells whether one was shown.
    ''' </summary>
    Friend Function ClickThroughMessage(ByVal click As Action) As Boolean
        Dim shown = False
        Using timer As New Timer() With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                           If open.Modal Then
                                               shown = True
                                               open.Close()
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            click()
        End Using
        Return shown
    End Function

    ''' <summary>
    ''' Runs a click on a thread of its own, with its own message queue, so that the quit that
    ''' Application.Exit leaves in that queue stops no later test. Gives whether the form that
    ''' the click returns is closed.
    ''' </summary>
    Friend Function ClickOnOwnThread(ByVal click As Func(Of Form)) As Boolean
        Dim closed = False
        Dim thread As New Threading.Thread(Sub() closed = click().IsDisposed)
        thread.Start()
        thread.Join()
        Return closed
    End Function
End Module
