<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Base of the tests that drive a program's real frmMain as a user would. It keeps what the
''' stand-in mount is told (its lines on standard output), closes each message box a click opens
''' and counts them, and starts and ends every test with no saved settings.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected ReadOnly Log As New IO.StringWriter
    Private ReadOnly _AppName As String
    Protected ReadOnly Boxes As New List(Of String)
    Private ReadOnly _Out As IO.TextWriter = Console.Out
    Private ReadOnly _BoxCloser As New Timer With {.Interval = 50}

    Protected Sub New(appName As String)
        _AppName = appName
        DeleteSettings()
        Console.SetOut(Log)
        AddHandler _BoxCloser.Tick, AddressOf CloseBoxes
        _BoxCloser.Start()
    End Sub

    Private Sub DeleteSettings()
        Try
            DeleteSetting(_AppName)
        Catch ex As ArgumentException
            ' nothing saved
        End Try
    End Sub

    Private Sub CloseBoxes(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If f.Modal Then
                Boxes.Add(f.Text)
                f.Close()
            End If
        Next
    End Sub

    ''' <summary>Pumps messages, so the form's timers run, until the condition holds or time is up.</summary>
    Protected Shared Function WaitFor(condition As Func(Of Boolean), Optional seconds As Double = 5) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew
        Do Until condition()
            If sw.Elapsed.TotalSeconds > seconds Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return True
    End Function

    Protected Shared Function PrivateField(target As Object, name As String) As Object
        Return target.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    ''' <summary>
    ''' Starts the built program as the README does, with -connect, and returns what it wrote to
    ''' standard output once that holds the line, or after 20 seconds. Standard error must show no exception.
    ''' </summary>
    Protected Shared Function StartWithConnect(exe As String, line As String) As String
        Dim output As New Text.StringBuilder
        Dim p As New Process With {.StartInfo = New ProcessStartInfo("mono", exe & " -connect") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True,
            .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}}
        AddHandler p.OutputDataReceived, Sub(sender, e)
                                             SyncLock output
                                                 output.AppendLine(e.Data)
                                             End SyncLock
                                         End Sub
        p.Start()
        p.BeginOutputReadLine()
        WaitFor(Function()
                    SyncLock output
                        Return output.ToString.Contains(line)
                    End SyncLock
                End Function, 20)
        p.Kill()
        Assert.DoesNotContain("Exception", p.StandardError.ReadToEnd)
        SyncLock output
            Return output.ToString
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _BoxCloser.Dispose()
        Console.SetOut(_Out)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            f.Dispose()
        Next
        DeleteSettings()
    End Sub

End Class
