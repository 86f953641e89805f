''' <summary>
''' Second screen of the wizard, shown by Form1's Accept. The user chooses a download destination
''' for the application and the file at the address in DownloadURL.txt is downloaded there.
''' </summary>
Public Class Installation
    Dim appdirectory As String = Application.StartupPath
    Dim WithEvents client As New Net.WebClient
    Dim destination As String

    ''' <summary>
    ''' Form1 is only hidden, so closing this screen ends the whole application.
    ''' </summary>
    Private Sub Installation_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason <> CloseReason.ApplicationExitCall Then Application.Exit()
    End Sub

    Private Sub Installation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim AppName As String = My.Computer.FileSystem.ReadAllText(IO.Path.Combine(appdirectory, "AppName.txt"))
        Me.Text = AppName & " Setup"
        Label1.Text = "Choose a download destination for " & AppName
        TextBox1.Text = My.Computer.FileSystem.SpecialDirectories.MyDocuments
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        FolderBrowserDialog1.SelectedPath = TextBox1.Text
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            TextBox1.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Downloads the file at the address in DownloadURL.txt into the chosen folder, under the file
    ''' name of the address. The result is shown in Label2 when the download ends.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            Dim address As New Uri(My.Computer.FileSystem.ReadAllText(IO.Path.Combine(appdirectory, "DownloadURL.txt")))
            destination = IO.Path.Combine(TextBox1.Text, IO.Path.GetFileName(address.LocalPath))
            ProgressBar1.Value = 0
            Label2.Text = "Downloading to " & destination
            Button2.Enabled = False
            client.DownloadFileAsync(address, destination)
        Catch ex As Exception
            Label2.Text = ex.Message
        End Try
    End Sub

    Private Sub client_DownloadProgressChanged(sender As Object, e As Net.DownloadProgressChangedEventArgs) Handles client.DownloadProgressChanged
        ProgressBar1.Value = e.ProgressPercentage
    End Sub

    Private Sub client_DownloadFileCompleted(sender As Object, e As ComponentModel.AsyncCompletedEventArgs) Handles client.DownloadFileCompleted
        Button2.Enabled = True
        If e.Error Is Nothing Then
            ProgressBar1.Value = 100
            Label2.Text = "Download complete: " & destination
        Else
            Label2.Text = e.Error.Message
        End If
    End Sub
End Class
