<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the server stand-in, started once with a country table and a folder of
''' its own and reached through http_proxy, with the browser stand-in chosen, as stubs/start.sh
''' does; and the program's UI thread.
''' </summary>
Friend Module StandIns
    Friend ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly Table As String = Path.Combine(Folder, "countries.txt")
    Private ReadOnly Listener As Net.Sockets.TcpListener = Servers.Servers.Start(0, Table, Folder)

    ''' <summary>
    ''' Sets the country the lookup answers for this machine (Nothing: a page with no code) and the
    ''' one toolbar key present in the registry (Nothing: none).
    ''' </summary>
    Friend Sub Arrange(country As String, key As String)
        File.WriteAllText(Table, If(country Is Nothing, "", "127.0.0.1 " & country))
        For Each toolbarKey As String In {"Software\Zugo", "Software\alot", "Software\AppDataLow\Software\alot"}
            Registry.CurrentUser.DeleteSubKeyTree(toolbarKey, False)
        Next
        If key IsNot Nothing Then Registry.CurrentUser.CreateSubKey(key).Close()
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & CType(Listener.LocalEndpoint, Net.IPEndPoint).Port)
        Environment.SetEnvironmentVariable("MONO_BROWSER_ENGINE", "webkit")
    End Sub

    ''' <summary>
    ''' Shows the welcome screen as the program does and waits for the lookup's answer.
    ''' </summary>
    Friend Function ShowWelcome(country As String, key As String) As GFInstaller.Form1
        Arrange(country, key)
        Dim welcome As New GFInstaller.Form1()
        welcome.Show()
        WaitFor(Function() welcome.Panel3.Enabled)
        Return welcome
    End Function

    Private ReadOnly Work As Concurrent.BlockingCollection(Of Action) = StartUiThread()

    ''' <summary>
    ''' One thread stands for the program's UI thread in every test: Mono's Windows Forms posts
    ''' back to the first thread that made a control.
    ''' </summary>
    Private Function StartUiThread() As Concurrent.BlockingCollection(Of Action)
        Dim queue As New Concurrent.BlockingCollection(Of Action)
        Dim ui As New Thread(
            Sub()
                For Each steps As Action In queue.GetConsumingEnumerable()
                    steps()
                Next
            End Sub)
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Return queue
    End Function

    ''' <summary>
    ''' Runs the steps on the UI thread, then disposes the forms they left open, and throws what
    ''' they throw.
    ''' </summary>
    Friend Sub OnUiThread(steps As Action)
        Dim failure As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim()
            Work.Add(
                Sub()
                    Try
                        steps()
                    Catch ex As Exception
                        failure = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                    Finally
                        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                            form.Dispose()
                        Next
                        done.Set()
                    End Try
                End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>
    ''' Pumps the thread's messages until the condition holds, for at most fifteen seconds.
    ''' </summary>
    Friend Sub WaitFor(condition As Func(Of Boolean))
        Dim deadline As Date = Date.Now.AddSeconds(15)
        Do Until condition()
            Assert.True(Date.Now < deadline, "Timed out")
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' Clicks a control as the mouse does, raising its Click event.
    ''' </summary>
    Friend Sub Click(control As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub
End Module
