''' <summary>
''' The Installation screen after Accept, downloading through the server stand-in.
''' </summary>
Public Class InstallationTests

    ''' <summary>
    ''' Accepts on the welcome screen, then downloads into a new folder and waits for the end.
    ''' </summary>
    Private Shared Function Download() As GFInstaller.Installation
        Click(ShowWelcome("US", Nothing).Panel3)
        Dim installation As GFInstaller.Installation = GFInstaller.My.MyProject.Forms.Installation
        installation.TextBox1.Text = Directory.CreateDirectory(Path.Combine(Folder, Path.GetRandomFileName())).FullName
        installation.Button2.PerformClick()
        WaitFor(Function() installation.Button2.Enabled)
        Return installation
    End Function

    <Fact>
    Public Sub DownloadLandsInTheChosenFolder()
        File.WriteAllText(Path.Combine(Folder, "SampleApp.txt"), "served bytes")
        OnUiThread(
            Sub()
                Dim installation As GFInstaller.Installation = Download()
                Assert.StartsWith("Download complete", installation.Label2.Text)
                Assert.Equal(100, installation.ProgressBar1.Value)
                Assert.Equal("served bytes", File.ReadAllText(Path.Combine(installation.TextBox1.Text, "SampleApp.txt")))
            End Sub)
    End Sub

    <Fact>
    Public Sub DownloadTheServerDoesNotHaveShowsTheError()
        File.Delete(Path.Combine(Folder, "SampleApp.txt"))
        OnUiThread(Sub() Assert.Contains("404", Download().Label2.Text))
    End Sub
End Class
