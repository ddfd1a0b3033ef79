' Drives frmMain as the program joins it, with pages served on 127.0.0.1 behind the proxy setting
' and Mono's WebBrowser running on the stand-in engine in stubs/.
Public Class FormTests

    ''' <summary>
    ''' Filled by the server thread while the tests read it from theirs, hence the concurrent queue;
    ''' it holds each request target in arrival order, and the tests check either its last entry or
    ''' its count.
    ''' </summary>
    Private Shared ReadOnly requests As New Concurrent.ConcurrentQueue(Of String)

    ''' <summary>
    ''' Runs once before the first test. The engine variable is set before any form can create a
    ''' WebBrowser. Port 0 lets the system choose a free loopback port, and making it the default
    ''' proxy sends every WebRequest here, whatever host it names.
    ''' </summary>
    Shared Sub New()
        Environment.SetEnvironmentVariable("MONO_BROWSER_ENGINE", "webkit")
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        ' Because requests go through a proxy, their request line carries the absolute URL, so the
        ' queue records full addresses rather than bare paths.
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port)
        Dim server As New Threading.Thread(Sub() Serve(listener))
        ' A background thread does not keep the test process alive once the tests end.
        server.IsBackground = True
        server.Start()
    End Sub

    ' Answers each proxied request; /moved redirects to www.yahoo.com/landed.
    Private Shared Sub Serve(ByVal listener As TcpListener)
        ' Handles one connection at a time, forever; every reply says Connection: close, so no
        ' socket is reused between requests.
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Dim stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream)
                Dim target As String = reader.ReadLine().Split(" "c)(1)
                ' Skips the headers up to the blank line; a GET carries no body to read.
                Do While reader.ReadLine() <> ""
                Loop
                requests.Enqueue(target)
                ' The Location is absolute, so the follow-up request comes back through this same
                ' server, and the engine ends on the final address.
                Dim status As String = If(target.EndsWith("/moved"), "302 Found" & vbCrLf & "Location: http://www.yahoo.com/landed", "200 OK")
                ' Content-Length 0 makes the reply complete right after the headers.
                Dim reply As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Length: 0" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(reply, 0, reply.Length)
            End Using
        Loop
    End Sub

    Private Shared Function LastRequest() As String
        Return requests.Last()
    End Function

    ''' <summary>
    ''' The engine fetches pages through BeginInvoke on the form's thread, so nothing loads unless
    ''' messages are pumped here. Pumping stops at "Done." or after 10 seconds; a timeout is not
    ''' reported here, only by the assertions that follow.
    ''' </summary>
    Private Shared Function Settle(ByVal form As frmMain) As frmMain
        Dim deadline As Date = Date.Now.AddSeconds(10)
        Do
            Application.DoEvents()
        Loop Until form.lblStatus.Text = "Done." OrElse Date.Now > deadline
        Return form
    End Function

    Private Shared Function Shown() As frmMain
        Dim form As New frmMain
        form.Show()
        Return Settle(form)
    End Function

    ' Raises a control's event as user input would, also on the hidden bookmark buttons.
    Private Shared Sub Fire(ByVal target As Control, ByVal handler As String, ByVal e As EventArgs)
        ' Looks up a non-public instance method such as OnClick or OnKeyPress on the control's
        ' type and calls it with the given event args.
        target.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, New Object() {e})
    End Sub

    ' Starts the program through My.Application on a thread of its own and closes it once shown.
    Private Shared Sub RunProgram(ByVal whileOpen As Action(Of frmMain))
        ' Run blocks in its own message loop, so it gets a separate thread that Join waits on. The
        ' timer is created on that thread, so its first tick comes inside the program's loop once
        ' the main form exists.
        Dim program As New Threading.Thread(
            Sub()
                Dim timer As New Timer With {.Interval = 300, .Enabled = True}
                AddHandler timer.Tick,
                    Sub()
                        ' Stopped first, so the pumping in Settle cannot deliver this tick again.
                        timer.Stop()
                        Dim form As frmMain = WindowsApplication1.My.Forms.frmMain
                        whileOpen(Settle(form))
                        ' Closing the main form ends Run, which ends the thread and lets Join
                        ' return.
                        form.Close()
                    End Sub
                WindowsApplication1.My.Application.Run(New String() {})
            End Sub)
        program.Start()
        program.Join()
    End Sub

    <Fact>
    Public Sub StartOpensMainFormWithSavedAddressAndColourAndBrowsesIt()
        ' Saving and then reloading puts these values in stored user settings, where the program
        ' started next will read them.
        WindowsApplication1.My.Settings.LastURL = "http://www.ebay.com/start"
        WindowsApplication1.My.Settings.myBackColor = Color.Teal
        WindowsApplication1.My.Settings.Save()
        WindowsApplication1.My.Settings.Reload()
        Dim title As String = "", address As String = "", colour As Color
        RunProgram(Sub(form)
                       title = form.Text
                       address = form.txtURL.Text
                       colour = form.BackColor
                   End Sub)
        Assert.Equal("SimpleSurf V1.0", title)
        Assert.Equal("http://www.ebay.com/start", address)
        Assert.Equal("http://www.ebay.com/start", LastRequest())
        Assert.Equal(Color.Teal.ToArgb(), colour.ToArgb())
    End Sub

    <Fact>
    Public Sub AddressAndColourAreSavedOnExitAndComeBack()
        ' A first run: no settings saved yet, so the colour still holds its default.
        For Each saved As String In Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "user.config", SearchOption.AllDirectories)
            ' Only user.config files in folders whose name begins with "Tests_" are deleted.
            If Path.GetFileName(Path.GetDirectoryName(saved)).StartsWith("Tests_") Then File.Delete(saved)
        Next
        WindowsApplication1.My.Settings.Reload()
        Dim colour As Color
        RunProgram(Sub(form)
                       colour = form.BackColor
                       ' The first Settle waits out the startup load; the second waits for this
                       ' one. The assertions below show that the address is saved with its scheme
                       ' added.
                       Settle(form).BrowseURL("www.youtube.com/kept")
                       Settle(form)
                   End Sub)
        ' Reloads what the program saved when its form closed.
        WindowsApplication1.My.Settings.Reload()
        Assert.Equal("http://www.youtube.com/kept", WindowsApplication1.My.Settings.LastURL)
        Assert.Equal(colour.ToArgb(), WindowsApplication1.My.Settings.myBackColor.ToArgb())
    End Sub

    <Fact>
    Public Sub ColourPickedInDialogBecomesBackgroundAndSetting()
        Using form As frmMain = Shown()
            ' PerformClick blocks while the dialog is shown, so this tick fires inside the
            ' dialog's loop. It picks the colour, then ends the dialog by setting DialogResult on
            ' the last entry in OpenForms.
            Dim timer As New Timer With {.Interval = 200, .Enabled = True}
            AddHandler timer.Tick,
                Sub()
                    timer.Stop()
                    form.ColorDialog1.Color = Color.Olive
                    Application.OpenForms(Application.OpenForms.Count - 1).DialogResult = DialogResult.OK
                End Sub
            form.cmdBGColor.PerformClick()
            Assert.Equal(Color.Olive.ToArgb(), form.BackColor.ToArgb())
            Assert.Equal(Color.Olive.ToArgb(), WindowsApplication1.My.Settings.myBackColor.ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub LayoutFollowsTheWindowSize()
        Using form As frmMain = Shown()
            ' With the window back to Normal, the new Size takes effect. At 800x480 the browser
            ' measures 725x355, the progress bar and status label sit at 425, the colour button at
            ' (740, 420), and the tree is 356 high.
            form.WindowState = FormWindowState.Normal
            form.Size = New Size(800, 480)
            Assert.Equal(New Size(725, 355), form.wb1.Size)
            Assert.Equal(425, form.Pbar1.Top)
            Assert.Equal(425, form.lblStatus.Top)
            Assert.Equal(New Point(740, 420), form.cmdBGColor.Location)
            Assert.Equal(356, form.Tree.Height)
        End Using
    End Sub

    <Fact>
    Public Sub BookmarksButtonTogglesTreeAndAddPutsAddressUnderBookmarks()
        Using form As frmMain = Shown()
            ' The first click shows the tree and the second hides it again.
            Fire(form.cmdBookmarks, "OnClick", EventArgs.Empty)
            Assert.True(form.Tree.Visible)
            Fire(form.cmdBookmarks, "OnClick", EventArgs.Empty)
            Assert.False(form.Tree.Visible)
            form.txtURL.Text = "www.ebay.com"
            Fire(form.cmdAddBM, "OnClick", EventArgs.Empty)
            Assert.Equal("Bookmarks", form.Tree.Nodes(0).Text)
            Assert.Equal("www.ebay.com", form.Tree.Nodes(0).LastNode.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SelectingABookmarkBrowsesItsText()
        Using form As frmMain = Shown()
            Fire(form.cmdBookmarks, "OnClick", EventArgs.Empty)
            ' Setting SelectedNode is enough to browse the text of the second child under the
            ' root.
            form.Tree.SelectedNode = form.Tree.Nodes(0).Nodes(1)
            Assert.Equal("http://www.google.com/", Settle(form).txtURL.Text)
            Assert.Equal("http://www.google.com/", LastRequest())
        End Using
    End Sub

    <Fact>
    Public Sub GoBrowsesTheTypedAddress()
        Using form As frmMain = Shown()
            form.txtURL.Text = "www.yahoo.com/typed"
            form.cmdGo.PerformClick()
            Assert.Equal("http://www.yahoo.com/typed", Settle(form).txtURL.Text)
            Assert.Equal("http://www.yahoo.com/typed", LastRequest())
        End Using
    End Sub

    <Fact>
    Public Sub EnterBrowsesAndOtherKeysDoNot()
        Using form As frmMain = Shown()
            form.txtURL.Text = "www.facebook.com/entered"
            ' Any key other than Enter leaves the status at "Done.", so nothing has been loaded.
            Fire(form.txtURL, "OnKeyPress", New KeyPressEventArgs("a"c))
            Assert.Equal("Done.", form.lblStatus.Text)
            Fire(form.txtURL, "OnKeyPress", New KeyPressEventArgs(ControlChars.Cr))
            Assert.Equal("http://www.facebook.com/entered", Settle(form).txtURL.Text)
            Assert.Equal("http://www.facebook.com/entered", LastRequest())
        End Using
    End Sub

    <Fact>
    Public Sub QuickLinksPutTheirSiteInTheBoxAndBrowseIt()
        Using form As frmMain = Shown()
            For Each link As Button In {form.cmdGoogle, form.cmdYahoo, form.cmdFacebook, form.cmdeBay, form.cmdYouTube}
                link.PerformClick()
                Dim site As String = "http://" & form.txtURL.Text & "/"
                Assert.Equal(site, Settle(form).txtURL.Text)
                Assert.Equal(site, LastRequest())
            Next
        End Using
    End Sub

    <Fact>
    Public Sub BackForwardAndReloadMoveThroughHistory()
        Using form As frmMain = Shown()
            form.BrowseURL("www.google.com/one")
            Settle(form)
            form.BrowseURL("www.google.com/two")
            Settle(form)
            ' Back and Forward move through the engine's history without recording new entries.
            form.cmdBack.PerformClick()
            Assert.Equal("http://www.google.com/one", Settle(form).txtURL.Text)
            form.cmdForward.PerformClick()
            Assert.Equal("http://www.google.com/two", Settle(form).txtURL.Text)
            ' Reload fetches the current entry again without adding to history, so exactly one
            ' more request arrives.
            Dim before As Integer = requests.Count
            form.cmdReload.PerformClick()
            Settle(form)
            Assert.Equal(before + 1, requests.Count)
            Assert.Equal("http://www.google.com/two", LastRequest())
        End Using
    End Sub

    <Fact>
    Public Sub StatusBarAndBoxFollowTheLoadToWhereARedirectEnds()
        Using form As frmMain = Shown()
            form.txtURL.Text = "www.google.com/moved"
            form.cmdGo.PerformClick()
            ' The engine raises its start event before returning, so before any pumping the status
            ' already reads "Working..." and the bar is 0. The setting holds the text as typed,
            ' not the normalized address.
            Assert.Equal("Working...", form.lblStatus.Text)
            Assert.Equal(0, form.Pbar1.Value)
            Assert.Equal("www.google.com/moved", WindowsApplication1.My.Settings.LastURL)
            Settle(form)
            Assert.Equal("Done.", form.lblStatus.Text)
            Assert.Equal(100, form.Pbar1.Value)
            ' After the 302 is followed, the box shows the address where the redirect ended.
            Assert.Equal("http://www.yahoo.com/landed", form.txtURL.Text)
        End Using
    End Sub

    <Fact>
    Public Sub GoOnAnEmptyBoxEndsDoneOnABlankPage()
        Using form As frmMain = Shown()
            form.txtURL.Text = ""
            ' The engine turns an empty address into about:blank, fetches nothing for it because
            ' it does not start with "http", and still raises the finishing events.
            form.cmdGo.PerformClick()
            Assert.Equal("Done.", Settle(form).lblStatus.Text)
            Assert.Equal("about:blank", form.txtURL.Text)
        End Using
    End Sub

End Class
