''' <summary>
''' A small web browser form in which every address typed, picked from a shortcut button or chosen
''' from the bookmarks tree is passed to BrowseURL. BrowseURL navigates wb1 and saves the address to
''' My.Settings.LastURL, which the Load handler reads so the last page opens again at startup. The
''' browser's Navigating and DocumentCompleted events then reset and fill the progress bar and
''' status label, and write the page's final address back into txtURL.
''' </summary>
Public Class frmMain

    Private Sub cmdGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGo.Click
        BrowseURL(txtURL.Text)
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.txtURL.Text = My.Settings.LastURL
        BrowseURL(txtURL.Text)

    End Sub
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' Every control is placed at a fixed offset from the form's size, so an 800 by 600 form
        ' gives a 725 by 475 browser with the status row at y 545; these margins must match the
        ' designer layout.
        Me.wb1.Width = Me.Width - 75
        Me.wb1.Height = Me.Height - 125

        Me.Pbar1.Location = New Point(Me.Pbar1.Location.X, Me.Height - 55)
        Me.lblStatus.Location = New Point(Me.lblStatus.Location.X, Me.Height - 55)
        Me.cmdBGColor.Location = New Point(Me.Width - 60, Me.Height - 60)

        Me.Tree.Height = Me.Height - 124

    End Sub

    ''' <summary>
    ''' The address is saved before the page loads, so it is kept as typed even if navigation fails;
    ''' the returned 0 carries no meaning.
    ''' </summary>
    Function BrowseURL(ByVal strURL As String)
        Me.wb1.Navigate(strURL)
        My.Settings.LastURL = strURL
        Return 0

    End Function
    Private Sub wb1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wb1.DocumentCompleted
        Me.Pbar1.Value = 100
        ' The box is overwritten with the address the browser ended on, so any redirect shows
        ' here.
        Me.txtURL.Text = wb1.Url.AbsoluteUri
        Me.lblStatus.Text = "Done."
    End Sub


    Private Sub wb1_Navigating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles wb1.Navigating
        Me.lblStatus.Text = "Working..."
        Me.Pbar1.Value = 0
    End Sub


    Private Sub cmdGoogle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGoogle.Click
        ' The box shows the bare host name, but navigation uses the full address with its scheme.
        txtURL.Text = "www.google.com"
        BrowseURL("http://www.google.com")
    End Sub
    Private Sub cmdYahoo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdYahoo.Click
        txtURL.Text = "www.yahoo.com"
        BrowseURL("http://www.yahoo.com")
    End Sub
    Private Sub cmdBGColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBGColor.Click

        With ColorDialog1
            .Color = Me.BackColor
            ' The dialog result is not checked; since .Color was first set to the current back
            ' colour, Cancel leaves that colour unchanged.
            .ShowDialog()

            Me.BackColor = .Color
            My.Settings.myBackColor = ColorDialog1.Color


        End With
    End Sub
    Private Sub txtURL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtURL.KeyPress

        ' The Enter key types a carriage return.
        If e.KeyChar = ControlChars.Cr Then
            BrowseURL(txtURL.Text)
        End If

    End Sub
    Private Sub cmdFacebook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFacebook.Click
        txtURL.Text = "www.facebook.com"
        BrowseURL("http://www.facebook.com")
    End Sub

    Private Sub cmdBookmarks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBookmarks.Click

        ' Each click flips the bookmarks tree between shown and hidden.
        If Tree.Visible = False Then
            Tree.Visible = True
        Else
            Tree.Visible = False
        End If


    End Sub

    Private Sub Tree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Tree.AfterSelect
        ' The node text is used as the address, so a bookmark node must hold its URL as its text.
        ' The root "Bookmarks" node only holds the bookmarks and browses nothing.
        If e.Node.Parent IsNot Nothing Then Me.BrowseURL(Me.Tree.SelectedNode.Text)

    End Sub

    Private Sub cmdAddBM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddBM.Click

        ' The form must have at least one root node, or Item(0) throws. The current address
        ' becomes a child of that node as its text, and the same address can be added more than
        ' once.
        Me.Tree.Nodes.Item(0).Nodes.Add(txtURL.Text)

    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ' With no page in the history, GoBack and GoForward do nothing.
        Me.wb1.GoBack()
    End Sub

    Private Sub cmdReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReload.Click
        Me.wb1.Refresh()
    End Sub

    Private Sub cmdForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdForward.Click
        Me.wb1.GoForward()
    End Sub

    Private Sub cmdeBay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdeBay.Click
        txtURL.Text = "www.ebay.com"
        BrowseURL("http://www.ebay.com")
    End Sub

    Private Sub cmdYouTube_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdYouTube.Click
        txtURL.Text = "www.youtube.com"
        BrowseURL("http://www.youtube.com")
    End Sub
End Class
