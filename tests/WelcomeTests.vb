''' <summary>
''' The welcome screen, Form1, in this process, with the stand-ins in place of the outside.
''' </summary>
Public Class WelcomeTests

    <Fact>
    Public Sub StartShowsTheApplicationAndWaitsForTheCountry()
        Arrange("US", Nothing)
        OnUiThread(
            Sub()
                Dim welcome As New GFInstaller.Form1()
                welcome.Show()
                Assert.Equal("Sample App Setup", welcome.Text)
                Assert.Equal("Along with Sample App we would like to offer you the following FREE software...", welcome.Label2.Text)
                ' Checked right after Show and before WaitFor pumps any messages, so the lookup's
                ' answer has not yet been handled here.
                Assert.False(welcome.Panel3.Enabled Or welcome.Panel4.Enabled)
                ' WaitFor pumps messages with DoEvents so the answer posted back to this thread
                ' can run, and fails after fifteen seconds.
                WaitFor(Function() welcome.Panel3.Enabled And welcome.Panel4.Enabled)
            End Sub)
    End Sub

    ''' <summary>
    ''' Each row gives the server's answer, the one registry key present, then the country expected
    ''' in the settings and the checkbox text, where Nothing means no offer. With no answer the
    ''' table is empty and the country falls back to "ROW".
    ''' </summary>
    <Theory>
    <InlineData("US", Nothing, "US", "Search Toolbar powered by Bing, Bing Homepage and Bing Default Search.")>
    <InlineData("US", "Software\Zugo", "US", Nothing)>
    <InlineData("UK", Nothing, "UK", "Alot toolbar, home page default and error search.")>
    <InlineData("FR", "Software\alot", "FR", Nothing)>
    <InlineData("DE", "Software\AppDataLow\Software\alot", "DE", Nothing)>
    <InlineData(Nothing, Nothing, "ROW", Nothing)>
    Public Sub LookupPicksTheCountryAndTheOffer(answer As String, key As String, country As String, offer As String)
        OnUiThread(
            Sub()
                Dim welcome As GFInstaller.Form1 = ShowWelcome(answer, key)
                Dim settings As GFInstaller.My.MySettings = GFInstaller.My.MySettings.Default
                Assert.Equal(country, settings.Country)
                Assert.Equal(If(offer Is Nothing, "False", "True"), settings.ShowZugo)
                ' And does not short-circuit, so True needs both controls visible.
                Assert.Equal(offer IsNot Nothing, welcome.CheckBox1.Visible And welcome.LinkLabel1.Visible)
                If offer Is Nothing Then
                    Assert.False(welcome.CheckBox1.Checked)
                    ' Without an offer, Label2 points to the next screen instead.
                    Assert.Equal("The next screen will allow you to choose a download destination for Sample App", welcome.Label2.Text)
                Else
                    Assert.Equal(offer, welcome.CheckBox1.Text)
                End If
            End Sub)
    End Sub

    <Theory>
    <InlineData(True, "True")>
    <InlineData(False, "False")>
    Public Sub AcceptSavesTheChoiceAndShowsInstallation(ticked As Boolean, installZugo As String)
        OnUiThread(
            Sub()
                Dim welcome As GFInstaller.Form1 = ShowWelcome("US", Nothing)
                welcome.CheckBox1.Checked = ticked
                ' Panel3 acts as the Accept button; Click raises its Click event through
                ' reflection.
                Click(welcome.Panel3)
                ' The checkbox state is saved as the text "True" or "False".
                Assert.Equal(installZugo, GFInstaller.My.MySettings.Default.InstallZugo)
                Assert.False(welcome.Visible)
                Assert.True(GFInstaller.My.MyProject.Forms.Installation.Visible)
            End Sub)
    End Sub
End Class
