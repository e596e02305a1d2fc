' The tests share the process-wide TAG_SERVER_PORT and the UI thread's message pump.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Harness

    ''' <summary>
    ''' A tag server on a free loopback port holding the given path=value lines; the controls dial it.
    ''' </summary>
    Function Server(ParamArray lines As String()) As TagServer
        Return Serve(0, lines)
    End Function

    ''' <summary>
    ''' Starts a server again on the port of the last one, as a user restarting it does.
    ''' </summary>
    Function Restart(ParamArray lines As String()) As TagServer
        Return Serve(Integer.Parse(Environment.GetEnvironmentVariable("TAG_SERVER_PORT")), lines)
    End Function

    Private Function Serve(port As Integer, lines As String()) As TagServer
        Dim started As New TagServer(TagServer.Parse(lines))
        Environment.SetEnvironmentVariable("TAG_SERVER_PORT", started.Start(port).ToString())
        Return started
    End Function

    ''' <summary>
    ''' The tags U01.F01.T<first>..T<last>, each holding its number times three.
    ''' </summary>
    Function Tags(first As Integer, last As Integer) As String()
        Return Enumerable.Range(first, last - first + 1).Select(Function(i) "U01.F01.T" & i.ToString("00") & "=" & (i * 3)).ToArray()
    End Function

    ''' <summary>
    ''' Pumps the UI thread until the condition holds.
    ''' </summary>
    Sub WaitFor(condition As Func(Of Boolean), what As String)
        Dim watch = Stopwatch.StartNew()
        While Not condition()
            Assert.True(watch.Elapsed < TimeSpan.FromSeconds(30), "timed out waiting for " & what)
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    Function Box(form As Form, name As String) As String
        Return form.Controls(name).Text
    End Function

    Sub Click(form As Form, name As String)
        CType(form.Controls(name), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Clicks the button and tells whether it showed a message box. The box is modal: a timer on
    ''' the same thread closes it once it is up.
    ''' </summary>
    Function ClickShowsMessage(form As Form, name As String) As Boolean
        Dim shown As Form = Nothing
        Using closer As New Timer() With {.Interval = 100}
            AddHandler closer.Tick, Sub()
                                        shown = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(open) open IsNot form)
                                        If shown IsNot Nothing Then
                                            closer.Stop()
                                            shown.Close()
                                        End If
                                    End Sub
            closer.Start()
            Click(form, name)
        End Using
        Return shown IsNot Nothing
    End Function

End Module
