' Each test drives a real Form1 as a user would; the pages come from the stand-ins in stubs/ (stubs/run).
Public Class Form1Tests

    ' Runs the action, then pumps the message loop until the browser reports a finished load.
    Private Shared Function Loads(form As Form, action As Action) As Boolean
        ' The browser is found by control name, so Form1 must hold a top-level control named
        ' WebBrowser1.
        Dim browser = CType(form.Controls("WebBrowser1"), WebBrowser)
        Dim loaded = False
        ' The handler is kept in a variable so this same delegate can be removed after the wait;
        ' otherwise handlers from earlier calls would stay attached to the browser.
        Dim handler As WebBrowserDocumentCompletedEventHandler = Sub() loaded = True
        AddHandler browser.DocumentCompleted, handler
        action()
        ' The wait ends at the first DocumentCompleted or after 10 seconds; DoEvents lets the UI
        ' thread deliver that event while the test blocks, and the 10 ms sleep keeps the loop from
        ' spinning.
        Dim limit = Date.Now.AddSeconds(10)
        Do Until loaded OrElse Date.Now > limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        RemoveHandler browser.DocumentCompleted, handler
        ' False means no load finished within the limit, which a test can use to check that
        ' nothing was navigated.
        Return loaded
    End Function

    Private Shared Function Open() As Form1
        Dim form As New Form1()
        ' Showing the form starts its first load, and the test fails unless that home page
        ' finishes within 10 seconds.
        Assert.True(Loads(form, AddressOf form.Show))
        Return form
    End Function

    Private Shared Function Click(form As Form, button As String) As Boolean
        ' AddressOf binds this particular button, so the click runs inside Loads only after the
        ' handler is attached.
        Return Loads(form, AddressOf CType(form.Controls(button), Button).PerformClick)
    End Function

    Private Shared Function Go(form As Form, address As String) As Boolean
        form.Controls("TextBox1").Text = address
        Return Click(form, "Button1")
    End Function

    Private Shared Sub AssertShows(form As Form, title As String, address As String)
        ' Each page check covers three things: the status label, the window title made of the page
        ' title plus a fixed suffix, and the address box.
        Assert.Equal("Chargement terminé!", CType(form.Controls("StatusStrip1"), StatusStrip).Items("ToolStripStatusLabel1").Text)
        Assert.Equal(title & " - Explorateur Internet", form.Text)
        Assert.Equal(address, form.Controls("TextBox1").Text)
    End Sub

    <Fact>
    Public Sub StartShowsTheHomePage()
        Using form = Open()
            AssertShows(form, "www.gouvernement.fr", "http://www.gouvernement.fr/")
        End Using
    End Sub

    <Fact>
    Public Sub AllowedAddressLoads()
        Using form = Open()
            Assert.True(Go(form, "http://www.elysee.fr/"))
            AssertShows(form, "www.elysee.fr", "http://www.elysee.fr/")
        End Using
    End Sub

    <Fact>
    Public Sub HttpsShowsProtocoleInterdit()
        Using form = Open()
            Assert.True(Go(form, "https://www.elysee.fr/"))
            AssertShows(form, "Protocole interdit", "about:blank")
        End Using
    End Sub

    <Fact>
    Public Sub OtherAddressShowsAdresseIntrouvable()
        Using form = Open()
            Assert.True(Go(form, "http://www.exemple.com/"))
            AssertShows(form, "Adresse introuvable", "about:blank")
            ' An address with no host gets the same page as an unknown host.
            Assert.True(Go(form, "http://"))
            AssertShows(form, "Adresse introuvable", "about:blank")
        End Using
    End Sub

    <Fact>
    Public Sub PrecedentGoesBack()
        Using form = Open()
            Assert.True(Go(form, "http://www.elysee.fr/"))
            Assert.True(Click(form, "Button2"))
            AssertShows(form, "www.gouvernement.fr", "http://www.gouvernement.fr/")
            ' With the home page as the first entry, a second Button2 click finishes no load, so
            ' Loads waits out its limit and returns False.
            Assert.False(Click(form, "Button2"))
            AssertShows(form, "www.gouvernement.fr", "http://www.gouvernement.fr/")
        End Using
    End Sub

    <Fact>
    Public Sub AProposShowsTheAboutBox()
        Using form As New Form1()
            form.Show()
            Dim shown As String = Nothing
            Dim timer As New Timer With {.Interval = 100}
            ' MsgBox is modal: the timer runs on its message loop, finds the box and closes it.
            AddHandler timer.Tick, Sub()
                                       For Each open As Form In Application.OpenForms
                                           ' Any open form other than Form1 counts as the box, and
                                           ' its title is saved before it is closed.
                                           If TypeOf open IsNot Form1 Then
                                               shown = open.Text
                                               open.Close()
                                               Exit For
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            ' The click returns only after the box is closed, so shown is set by then if the timer
            ' found it.
            CType(form.Controls("Button3"), Button).PerformClick()
            timer.Dispose()
            Assert.Equal("À propos", shown)
        End Using
    End Sub
End Class
