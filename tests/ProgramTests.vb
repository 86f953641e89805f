''' <summary>
''' GFInstaller.exe started as a user starts it, in a process of its own with the stand-ins and a
''' home of its own, driven with xdotool on the X display.
''' </summary>
Public Class ProgramTests

    ''' <summary>
    ''' Starts the program, waits for its welcome screen and for the lookup's answer to be saved, and
    ''' runs the steps with the process and the screen's window; the process is killed after them.
    ''' The executable may be saved under another name, as a browser numbers a second download.
    ''' </summary>
    Private Shared Sub RunProgram(steps As Action(Of Process, String), Optional executable As String = "GFInstaller.exe")
        Arrange("US", Nothing)
        Dim home As String = Directory.CreateDirectory(Path.Combine(Folder, Path.GetRandomFileName())).FullName
        If executable <> "GFInstaller.exe" Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GFInstaller.exe"), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, executable), True)
        Dim info As New ProcessStartInfo("mono", """" & executable & """") With {.UseShellExecute = False, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}
        info.EnvironmentVariables("HOME") = home
        Using program As Process = Process.Start(info)
            Try
                WaitFor(Function() Directory.GetFiles(home, "user.config", SearchOption.AllDirectories).Length > 0)
                steps(program, Xdotool("search --onlyvisible --name ""^Sample App Setup$"""))
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub

    Private Shared Function Xdotool(arguments As String) As String
        Dim info As New ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using tool As Process = Process.Start(info)
            Dim output As String = tool.StandardOutput.ReadToEnd().Trim()
            tool.WaitForExit()
            Return output
        End Using
    End Function

    ''' <summary>
    ''' Asks the window to close as a window manager's close box does, with a WM_DELETE_WINDOW
    ''' message; Xvfb runs no window manager.
    ''' </summary>
    Private Shared Sub CloseWindow(window As String)
        Dim display As IntPtr = XOpenDisplay(IntPtr.Zero)
        Dim message As New XClientMessageEvent With {
            .type = 33, .window = New IntPtr(CLng(window)), .format = 32,
            .messageType = XInternAtom(display, "WM_PROTOCOLS", False),
            .data0 = XInternAtom(display, "WM_DELETE_WINDOW", False)}
        XSendEvent(display, message.window, False, IntPtr.Zero, message)
        XCloseDisplay(display)
    End Sub

    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential, Size:=192)>
    Private Structure XClientMessageEvent
        Public type As Integer
        Public serial As IntPtr
        Public sendEvent As Integer
        Public display As IntPtr
        Public window As IntPtr
        Public messageType As IntPtr
        Public format As Integer
        Public data0 As IntPtr
    End Structure

    Private Declare Function XOpenDisplay Lib "libX11.so.6" (name As IntPtr) As IntPtr
    Private Declare Ansi Function XInternAtom Lib "libX11.so.6" (display As IntPtr, name As String, onlyIfExists As Boolean) As IntPtr
    Private Declare Function XSendEvent Lib "libX11.so.6" (display As IntPtr, window As IntPtr, propagate As Boolean, mask As IntPtr, ByRef message As XClientMessageEvent) As Integer
    Private Declare Function XCloseDisplay Lib "libX11.so.6" (display As IntPtr) As Integer

    <Fact>
    Public Sub DeclineShowsTheMessageAndEndsTheProgram()
        RunProgram(
            Sub(program, window)
                ' Decline sits at the bottom left, wherever the form's own scaling puts it.
                Dim size As Dictionary(Of String, Integer) = Xdotool("getwindowgeometry --shell " & window).Split(ControlChars.Lf).Select(Function(line) line.Split("="c)).ToDictionary(Function(field) field(0), Function(field) CInt(field(1)))
                Xdotool($"mousemove --window {window} {size("WIDTH") * 0.14:0} {size("HEIGHT") * 0.91:0} click 1")
                Dim message As String = ""
                WaitFor(
                    Function()
                        message = Xdotool("search --onlyvisible --name ^GFInstaller$")
                        Return message <> ""
                    End Function)
                Assert.False(program.HasExited)
                Xdotool("key --window " & message & " Return")
                Assert.True(program.WaitForExit(15000))
                Assert.Equal(0, program.ExitCode)
            End Sub)
    End Sub

    <Theory>
    <InlineData("GFInstaller.exe")>
    <InlineData("GFInstaller (1).exe")>
    Public Sub ClosingTheWelcomeScreenEndsTheProgram(executable As String)
        RunProgram(
            Sub(program, window)
                CloseWindow(window)
                Assert.True(program.WaitForExit(15000))
                Assert.Equal(0, program.ExitCode)
            End Sub, executable)
    End Sub
End Class
