' Runs a setup window that first reads the application name and other values from text files
' beside the executable, then waits for a country lookup page to load in the embedded browser
' before deciding whether to show an optional bundled offer. When the page finishes, the reply
' text is matched against a fixed list of country codes, and the current user's registry is
' checked for the offered product's key; the offer's checkbox, notice and terms link are shown
' only when no key is found. The region code and whether the offer was shown are stored in
' My.Settings. The accept panel then records the checkbox choice and hands over to the
' Installation form, and the decline panel ends the program. The terms field links the page
' handler to the link click handler.
Imports Microsoft.Win32

Public Class Form1
    ''' <summary>
    ''' Holds the full executable path until Load cuts it down to its folder. Every file read
    ''' appends a file name to this value, so a read made before Load runs would look beside the
    ''' wrong path.
    ''' </summary>
    Dim appdirectory As String = Application.ExecutablePath
    ''' <summary>
    ''' Assigned only in DocumentCompleted. It stays Nothing when the matched region opens no key or
    ''' when the key is absent.
    ''' </summary>
    Dim toolbarKey As RegistryKey
    ''' <summary>
    ''' Terms address for the offer in the matched region. It is never assigned in the fallback
    ''' branch, but that branch also hides the link, so LinkClicked cannot run with it unset.
    ''' </summary>
    Dim terms As String
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Application.Exit raises FormClosing again with the reason ApplicationExitCall, so this
        ' test stops a second Exit call. Closing this window any other way, such as with the title
        ' bar button, ends the whole application.
        If e.CloseReason <> CloseReason.ApplicationExitCall Then Application.Exit()

    End Sub
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The offer controls stay hidden until the lookup page loads, so nothing can be ticked
        ' before the region and the registry check are known.
        CheckBox1.Visible = False
        Label3.Visible = False
        LinkLabel1.Visible = False
        ' Keeps the folder of the executable's full path, with a trailing separator, whatever the
        ' executable is named, e.g. "C:\Dl\GFInstaller (1).exe" becomes "C:\Dl\".
        appdirectory = IO.Path.GetDirectoryName(appdirectory) & IO.Path.DirectorySeparatorChar
        ' Navigation is asynchronous, and its result is handled in DocumentCompleted. If the page
        ' never finishes loading, the offer controls stay hidden.
        WebBrowser1.Navigate("http://track.zugo.com/getCountry/")
        ' ReadAllText throws if AppName.txt is missing from the executable's folder, and Load
        ' stops at that point.
        Dim AppName As String = My.Computer.FileSystem.ReadAllText(appdirectory & "AppName.txt")
        Me.Text = AppName & " Setup"
        Label2.Text = "Along with " & AppName & " we would like to offer you the following FREE software..."
        Dim DownloadURL As String = My.Computer.FileSystem.ReadAllText(appdirectory & "DownloadURL.txt")
        Dim Channel As String
        Channel = My.Computer.FileSystem.ReadAllText(appdirectory & "Channel.txt")


    End Sub


    ''' <summary>
    ''' Re-reads AppName.txt because the value read in Load was local to that method. Each completed
    ''' document runs the whole branch chain again and saves the settings again.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        Dim AppName As String = My.Computer.FileSystem.ReadAllText(appdirectory & "AppName.txt")
        ' Contains is a case-sensitive substring test over the whole returned markup, so a code
        ' counts wherever it appears. The codes are tried in the order US, UK, DE, ES, FR, BR. For
        ' example, text containing both "US" and "FR" takes this branch, while text containing
        ' none of the codes reaches the final Else and stores "ROW".
        If WebBrowser1.DocumentText.Contains("US") Then

            terms = "http://www.startnow.com/terms/bing/"
            ' Opened read-only. Only whether the key exists matters: if it exists, the product is
            ' treated as already present and the offer is withheld.
            toolbarKey = Registry.CurrentUser.OpenSubKey("Software\Zugo", False)
            If toolbarKey Is Nothing Then

                ' Each setting is saved as soon as it is set, so the values persist even if the
                ' user later closes the window.
                My.Settings.ShowZugo = "True"
                My.Settings.Save()
                My.Settings.Country = "US"
                My.Settings.Save()
                ' Shown only when no key was found. The checkbox text is the only wording that
                ' differs between the US offer and the other regions' offer.
                CheckBox1.Text = "Search Toolbar powered by Bing, Bing Homepage and Bing Default Search."
                Panel4.Enabled = True
                Panel3.Enabled = True
                CheckBox1.Enabled = True
                CheckBox1.Visible = True
                Label3.Visible = True
                LinkLabel1.Visible = True
            Else
                ' Key found: the label switches to the download-destination message, and the
                ' checkbox is unchecked and disabled, so Panel3_Click can only record False.
                Label2.Text = "The next screen will allow you to choose a download destination for " & AppName
                My.Settings.ShowZugo = "True"
                My.Settings.Save()
                My.Settings.Country = "US"
                My.Settings.Save()
                Panel4.Enabled = True
                Panel3.Enabled = True
                CheckBox1.Checked = False
                CheckBox1.Enabled = False
                CheckBox1.Visible = False
                Label3.Visible = False
                LinkLabel1.Visible = False
                ' Overrides the True stored a few lines above, so in this path the saved show flag
                ' ends up False.
                My.Settings.ShowZugo = "False"
                My.Settings.Save()
            End If
        ElseIf WebBrowser1.DocumentText.Contains("UK") Then
            terms = "http://toolbar.alot.com/terms-of-use"
            ' Regions from UK onward look for the key in two places. First directly under
            ' Software, and only if that is absent, under AppDataLow\Software. The offer is shown
            ' only when both are missing.
            toolbarKey = Registry.CurrentUser.OpenSubKey("Software\alot", False)
            If toolbarKey Is Nothing Then
                toolbarKey = Registry.CurrentUser.OpenSubKey("Software\AppDataLow\Software\alot", False)

                If toolbarKey Is Nothing Then

                    My.Settings.ShowZugo = "True"
                    My.Settings.Save()
                    My.Settings.Country = "UK"
                    My.Settings.Save()
                    CheckBox1.Text = "Alot toolbar, home page default and error search."
                    Panel4.Enabled = True
                    Panel3.Enabled = True
                    CheckBox1.Enabled = True
                    CheckBox1.Visible = True
                    Label3.Visible = True
                    LinkLabel1.Visible = True
                Else
                    Label2.Text = "The next screen will allow you to choose a download destination for " & AppName
                    My.Settings.ShowZugo = "True"
                    My.Settings.Save()
                    My.Settings.Country = "UK"
                    My.Settings.Save()
                    Panel4.Enabled = True
                    Panel3.Enabled = True
                    CheckBox1.Checked = False
                    CheckBox1.Enabled = False
                    CheckBox1.Visible = False
                    Label3.Visible = False
                    LinkLabel1.Visible = False
                    My.Settings.ShowZugo = "False"
                    My.Settings.Save()
                End If
            Else
                ' Reached when the key exists directly under Software. The AppDataLow path is not
                ' opened, and the offer is hidden just as when only the second key exists.
                Label2.Text = "The next screen will allow you to choose a download destination for " & AppName
                My.Settings.ShowZugo = "True"
                My.Settings.Save()
                My.Settings.Country = "UK"
                My.Settings.Save()
                Panel4.Enabled = True
                Panel3.Enabled = True
                CheckBox1.Checked = False
                CheckBox1.Enabled = False
                CheckBox1.Visible = False
                Label3.Visible = False
                LinkLabel1.Visible = False
                My.Settings.ShowZugo = "False"
                My.Settings.Save()
            End If
        ElseIf WebBrowser1.DocumentText.Contains("DE") Then
            ' Same layout as the UK branch, with two key locations and three outcomes; only the
            ' stored Country value differs. The ES, FR and BR branches below repeat it again.
            terms = "http://toolbar.alot.com/terms-of-use"
            toolbarKey = Registry.CurrentUser.OpenSubKey("Software\alot", False)
            If toolbarKey Is Nothing Then
                toolbarKey = Registry.CurrentUser.OpenSubKey("Software\AppDataLow\Software\alot", False)

                If toolbarKey Is Nothing Then

                    My.Settings.ShowZugo = "True"
                    My.Settings.Save()
                    My.Settings.Country = "DE"
                    My.Settings.Save()
                    CheckBox1.Text = "Alot toolbar, home page default and error search."
                    Panel4.Enabled = True
                    Panel3.Enabled = True
                    CheckBox1.Enabled = True
                    CheckBox1.Visible = True
                    Label3.Visible = True
                    LinkLabel1.Visible = True
                Else
                    Label2.Text = "The next screen will allow you to choose a download destination for " & AppName
                    My.Settings.ShowZugo = "True"
                    My.Settings.Save()
                    My.Settings.Country = "DE"
                    My.Settings.Save()
                    Panel4.Enabled = True
                    Panel3.Enabled = True
                    CheckBox1.Checked = False
                    CheckBox1.Enabled = False
                    CheckBox1.Visible = False
                    Label3.Visible = False
                    LinkLabel1.Visible = False
                    My.Settings.ShowZugo = "False"
                    My.Settings.Save()
                End If
            Else
                Label2.Text = "The next screen will allow you to choose a download destination for " & AppName
                My.Settings.ShowZugo = "True"
                My.Settings.Save()
                My.Settings.Country = "DE"
                My.Settings.Save()
                Panel4.Enabled = True
                Panel3.Enabled = True
                CheckBox1.Checked = False
                CheckBox1.Enabled = False
                CheckBox1.Visible = False
                Label3.Visible = False
                LinkLabel1.Visible = False
                My.Settings.ShowZugo = "False"
                My.Settings.Save()
            End If
        ElseIf WebBrowser1.DocumentText.Contains("ES") Then
            terms = "http://toolbar.alot.com/terms-of-use"
            toolbarKey = Registry.CurrentUser.OpenSubKey("Software\alot", False)
            If toolbarKey Is Nothing Then
                toolbarKey = Registry.CurrentUser.OpenSubKey("Software\AppDataLow\Software\alot", False)

                If toolbarKey Is Nothing Then

                    My.Settings.ShowZugo = "True"
                    My.Settings.Save()
                    My.Settings.Country = "ES"
                    My.Settings.Save()
                    CheckBox1.Text = "Alot toolbar, home page default and error search."
                    Panel4.Enabled = True
                    Panel3.Enabled = True
                    CheckBox1.Enabled = True
                    CheckBox1.Visible = True
                    Label3.Visible = True
                    LinkLabel1.Visible = True
                Else
                    Label2.Text = "The next screen will allow you to choose a download destination for " & AppName
                    My.Settings.ShowZugo = "True"
                    My.Settings.Save()
                    My.Settings.Country = "ES"
                    My.Settings.Save()
                    Panel4.Enabled = True
                    Panel3.Enabled = True
                    CheckBox1.Checked = False
                    CheckBox1.Enabled = False
                    CheckBox1.Visible = False
                    Label3.Visible = False
                    LinkLabel1.Visible = False
                    My.Settings.ShowZugo = "False"
                    My.Settings.Save()
                End If
            Else
                Label2.Text = "The next screen will allow you to choose a download destination for " & AppName
                My.Settings.ShowZugo = "True"
                My.Settings.Save()
                My.Settings.Country = "ES"
                My.Settings.Save()
                Panel4.Enabled = True
                Panel3.Enabled = True
                CheckBox1.Checked = False
                CheckBox1.Enabled = False
                CheckBox1.Visible = False
                Label3.Visible = False
                LinkLabel1.Visible = False
                My.Settings.ShowZugo = "False"
                My.Settings.Save()
            End If
        ElseIf WebBrowser1.DocumentText.Contains("FR") Then
            terms = "http://toolbar.alot.com/terms-of-use"
            toolbarKey = Registry.CurrentUser.OpenSubKey("Software\alot", False)
            If toolbarKey Is Nothing Then
                toolbarKey = Registry.CurrentUser.OpenSubKey("Software\AppDataLow\Software\alot", False)

                If toolbarKey Is Nothing Then

                    My.Settings.ShowZugo = "True"
                    My.Settings.Save()
                    My.Settings.Country = "FR"
                    My.Settings.Save()
                    CheckBox1.Text = "Alot toolbar, home page default and error search."
                    Panel4.Enabled = True
                    Panel3.Enabled = True
                    CheckBox1.Enabled = True
                    CheckBox1.Visible = True
                    Label3.Visible = True
                    LinkLabel1.Visible = True
                Else
                    Label2.Text = "The next screen will allow you to choose a download destination for " & AppName
                    My.Settings.ShowZugo = "True"
                    My.Settings.Save()
                    My.Settings.Country = "FR"
                    My.Settings.Save()
                    Panel4.Enabled = True
                    Panel3.Enabled = True
                    CheckBox1.Checked = False
                    CheckBox1.Enabled = False
                    CheckBox1.Visible = False
                    Label3.Visible = False
                    LinkLabel1.Visible = False
                    My.Settings.ShowZugo = "False"
                    My.Settings.Save()
                End If
            Else
                Label2.Text = "The next screen will allow you to choose a download destination for " & AppName
                My.Settings.ShowZugo = "True"
                My.Settings.Save()
                My.Settings.Country = "FR"
                My.Settings.Save()
                Panel4.Enabled = True
                Panel3.Enabled = True
                CheckBox1.Checked = False
                CheckBox1.Enabled = False
                CheckBox1.Visible = False
                Label3.Visible = False
                LinkLabel1.Visible = False
                My.Settings.ShowZugo = "False"
                My.Settings.Save()
            End If
        ElseIf WebBrowser1.DocumentText.Contains("BR") Then
            terms = "http://toolbar.alot.com/terms-of-use"
            toolbarKey = Registry.CurrentUser.OpenSubKey("Software\alot", False)
            If toolbarKey Is Nothing Then
                toolbarKey = Registry.CurrentUser.OpenSubKey("Software\AppDataLow\Software\alot", False)

                If toolbarKey Is Nothing Then

                    My.Settings.ShowZugo = "True"
                    My.Settings.Save()
                    My.Settings.Country = "BR"
                    My.Settings.Save()
                    CheckBox1.Text = "Alot toolbar, home page default and error search."
                    Panel4.Enabled = True
                    Panel3.Enabled = True
                    CheckBox1.Enabled = True
                    CheckBox1.Visible = True
                    Label3.Visible = True
                    LinkLabel1.Visible = True
                Else
                    Label2.Text = "The next screen will allow you to choose a download destination for " & AppName
                    My.Settings.ShowZugo = "True"
                    My.Settings.Save()
                    My.Settings.Country = "BR"
                    My.Settings.Save()
                    Panel4.Enabled = True
                    Panel3.Enabled = True
                    CheckBox1.Checked = False
                    CheckBox1.Enabled = False
                    CheckBox1.Visible = False
                    Label3.Visible = False
                    LinkLabel1.Visible = False
                    My.Settings.ShowZugo = "False"
                    My.Settings.Save()
                End If
            Else
                Label2.Text = "The next screen will allow you to choose a download destination for " & AppName
                My.Settings.ShowZugo = "True"
                My.Settings.Save()
                My.Settings.Country = "BR"
                My.Settings.Save()
                Panel4.Enabled = True
                Panel3.Enabled = True
                CheckBox1.Checked = False
                CheckBox1.Enabled = False
                CheckBox1.Visible = False
                Label3.Visible = False
                LinkLabel1.Visible = False
                My.Settings.ShowZugo = "False"
                My.Settings.Save()
            End If

        Else
            ' No listed code appeared in the page text: the region is stored as "ROW", terms is
            ' left unset and the offer stays hidden and unchecked.
            Label2.Text = "The next screen will allow you to choose a download destination for " & AppName
            My.Settings.ShowZugo = "True"
            My.Settings.Save()
            My.Settings.Country = "ROW"
            My.Settings.Save()
            Panel4.Enabled = True
            Panel3.Enabled = True
            CheckBox1.Checked = False
            CheckBox1.Enabled = False
            CheckBox1.Visible = False
            Label3.Visible = False
            LinkLabel1.Visible = False
            My.Settings.ShowZugo = "False"
            My.Settings.Save()
        End If
        
        ' At most one toolbar key is open here: the second path is opened only when the first is absent.
        If toolbarKey IsNot Nothing Then toolbarKey.Close()
  
    End Sub

    ''' <summary>
    ''' Accepting stores the checkbox state as the string "True" or "False". In every path that
    ''' hides the offer, the checkbox was unchecked first, so those paths always store "False".
    ''' </summary>
    Private Sub Panel3_Click(sender As Object, e As EventArgs) Handles Panel3.Click
        If CheckBox1.Checked Then
            My.Settings.InstallZugo = "True"
        Else
            My.Settings.InstallZugo = "False"
        End If

        My.Settings.Save()
        ' Hide keeps this form alive. Closing it would run FormClosing, and since the reason would
        ' not be an exit call, that handler would end the application before Installation could be
        ' used.
        Me.Hide()
        Installation.Show()
    End Sub

    Private Sub Panel4_Click(sender As Object, e As EventArgs) Handles Panel4.Click
        ' MsgBox blocks until it is dismissed. The Exit that follows raises FormClosing with
        ' ApplicationExitCall, so that handler does not call Exit a second time.
        MsgBox("You have declined the agreement, the installer will now close.")
        Application.Exit()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked


        ' Starts the terms address with the system's default handler. The link is visible only in
        ' branches that assigned terms just before showing it.
        Process.Start(terms)
    End Sub
End Class
