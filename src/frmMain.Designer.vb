<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("www.yahoo.com")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("www.google.com")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("www.facebook.com")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Bookmarks", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3})
        Me.wb1 = New System.Windows.Forms.WebBrowser
        Me.txtURL = New System.Windows.Forms.TextBox
        Me.cmdGo = New System.Windows.Forms.Button
        Me.Pbar1 = New System.Windows.Forms.ProgressBar
        Me.lblStatus = New System.Windows.Forms.Label
        Me.cmdGoogle = New System.Windows.Forms.Button
        Me.cmdYahoo = New System.Windows.Forms.Button
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.cmdBGColor = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdFacebook = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Tree = New System.Windows.Forms.TreeView
        Me.cmdBookmarks = New System.Windows.Forms.Button
        Me.cmdAddBM = New System.Windows.Forms.Button
        Me.cmdBack = New System.Windows.Forms.Button
        Me.cmdReload = New System.Windows.Forms.Button
        Me.cmdForward = New System.Windows.Forms.Button
        Me.cmdeBay = New System.Windows.Forms.Button
        Me.cmdYouTube = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'wb1
        '
        Me.wb1.Location = New System.Drawing.Point(34, 60)
        Me.wb1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wb1.Name = "wb1"
        Me.wb1.Size = New System.Drawing.Size(726, 317)
        Me.wb1.TabIndex = 0
        '
        'txtURL
        '
        Me.txtURL.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "LastURL", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtURL.Location = New System.Drawing.Point(66, 29)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(597, 20)
        Me.txtURL.TabIndex = 1
        Me.txtURL.Text = My.MySettings.Default.LastURL
        '
        'cmdGo
        '
        Me.cmdGo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGo.Location = New System.Drawing.Point(669, 12)
        Me.cmdGo.Name = "cmdGo"
        Me.cmdGo.Size = New System.Drawing.Size(91, 37)
        Me.cmdGo.TabIndex = 2
        Me.cmdGo.Text = "GO"
        Me.cmdGo.UseVisualStyleBackColor = True
        '
        'Pbar1
        '
        Me.Pbar1.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Pbar1.Location = New System.Drawing.Point(12, 414)
        Me.Pbar1.Name = "Pbar1"
        Me.Pbar1.Size = New System.Drawing.Size(177, 14)
        Me.Pbar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.Pbar1.TabIndex = 3
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblStatus.Location = New System.Drawing.Point(195, 415)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(23, 13)
        Me.lblStatus.TabIndex = 4
        Me.lblStatus.Text = "null"
        '
        'cmdGoogle
        '
        Me.cmdGoogle.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.cmdGoogle.Image = CType(resources.GetObject("cmdGoogle.Image"), System.Drawing.Image)
        Me.cmdGoogle.Location = New System.Drawing.Point(766, 10)
        Me.cmdGoogle.Name = "cmdGoogle"
        Me.cmdGoogle.Size = New System.Drawing.Size(91, 39)
        Me.cmdGoogle.TabIndex = 5
        Me.cmdGoogle.UseVisualStyleBackColor = False
        '
        'cmdYahoo
        '
        Me.cmdYahoo.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.cmdYahoo.Image = CType(resources.GetObject("cmdYahoo.Image"), System.Drawing.Image)
        Me.cmdYahoo.Location = New System.Drawing.Point(863, 10)
        Me.cmdYahoo.Name = "cmdYahoo"
        Me.cmdYahoo.Size = New System.Drawing.Size(91, 39)
        Me.cmdYahoo.TabIndex = 6
        Me.cmdYahoo.UseVisualStyleBackColor = False
        '
        'cmdBGColor
        '
        Me.cmdBGColor.Location = New System.Drawing.Point(953, 409)
        Me.cmdBGColor.Name = "cmdBGColor"
        Me.cmdBGColor.Size = New System.Drawing.Size(42, 19)
        Me.cmdBGColor.TabIndex = 7
        Me.cmdBGColor.Text = "Color"
        Me.cmdBGColor.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.Label1.Location = New System.Drawing.Point(488, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(175, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Written By: Alex Sample"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.Label2.Location = New System.Drawing.Point(12, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Address:"
        '
        'cmdFacebook
        '
        Me.cmdFacebook.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.cmdFacebook.Image = CType(resources.GetObject("cmdFacebook.Image"), System.Drawing.Image)
        Me.cmdFacebook.Location = New System.Drawing.Point(960, 10)
        Me.cmdFacebook.Name = "cmdFacebook"
        Me.cmdFacebook.Size = New System.Drawing.Size(91, 39)
        Me.cmdFacebook.TabIndex = 10
        Me.cmdFacebook.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.Label3.Location = New System.Drawing.Point(4, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "V 1.0.0.17"
        '
        'Tree
        '
        Me.Tree.ForeColor = System.Drawing.SystemColors.InfoText
        Me.Tree.Location = New System.Drawing.Point(34, 59)
        Me.Tree.Name = "Tree"
        TreeNode1.Name = "bm_yahoo"
        TreeNode1.Text = "www.yahoo.com"
        TreeNode2.Name = "bm_google"
        TreeNode2.Text = "www.google.com"
        TreeNode3.Name = "bm_facebook"
        TreeNode3.Text = "www.facebook.com"
        TreeNode4.Name = "BM"
        TreeNode4.Text = "Bookmarks"
        Me.Tree.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode4})
        Me.Tree.Size = New System.Drawing.Size(265, 318)
        Me.Tree.TabIndex = 12
        Me.Tree.Visible = False
        '
        'cmdBookmarks
        '
        Me.cmdBookmarks.Location = New System.Drawing.Point(15, 60)
        Me.cmdBookmarks.Name = "cmdBookmarks"
        Me.cmdBookmarks.Size = New System.Drawing.Size(19, 131)
        Me.cmdBookmarks.TabIndex = 13
        Me.cmdBookmarks.Text = "Bookmarks"
        Me.cmdBookmarks.UseVisualStyleBackColor = True
        Me.cmdBookmarks.Visible = False
        '
        'cmdAddBM
        '
        Me.cmdAddBM.Location = New System.Drawing.Point(15, 197)
        Me.cmdAddBM.Name = "cmdAddBM"
        Me.cmdAddBM.Size = New System.Drawing.Size(19, 66)
        Me.cmdAddBM.TabIndex = 14
        Me.cmdAddBM.Text = "Add"
        Me.cmdAddBM.UseVisualStyleBackColor = True
        Me.cmdAddBM.Visible = False
        '
        'cmdBack
        '
        Me.cmdBack.Location = New System.Drawing.Point(66, 4)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(79, 23)
        Me.cmdBack.TabIndex = 15
        Me.cmdBack.Text = "<< Back"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'cmdReload
        '
        Me.cmdReload.Location = New System.Drawing.Point(151, 4)
        Me.cmdReload.Name = "cmdReload"
        Me.cmdReload.Size = New System.Drawing.Size(79, 23)
        Me.cmdReload.TabIndex = 16
        Me.cmdReload.Text = "Reload"
        Me.cmdReload.UseVisualStyleBackColor = True
        '
        'cmdForward
        '
        Me.cmdForward.Location = New System.Drawing.Point(236, 4)
        Me.cmdForward.Name = "cmdForward"
        Me.cmdForward.Size = New System.Drawing.Size(79, 23)
        Me.cmdForward.TabIndex = 17
        Me.cmdForward.Text = "Forward >>"
        Me.cmdForward.UseVisualStyleBackColor = True
        '
        'cmdeBay
        '
        Me.cmdeBay.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.cmdeBay.Image = CType(resources.GetObject("cmdeBay.Image"), System.Drawing.Image)
        Me.cmdeBay.Location = New System.Drawing.Point(1057, 10)
        Me.cmdeBay.Name = "cmdeBay"
        Me.cmdeBay.Size = New System.Drawing.Size(91, 39)
        Me.cmdeBay.TabIndex = 18
        Me.cmdeBay.UseVisualStyleBackColor = False
        '
        'cmdYouTube
        '
        Me.cmdYouTube.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.cmdYouTube.Image = CType(resources.GetObject("cmdYouTube.Image"), System.Drawing.Image)
        Me.cmdYouTube.Location = New System.Drawing.Point(1154, 10)
        Me.cmdYouTube.Name = "cmdYouTube"
        Me.cmdYouTube.Size = New System.Drawing.Size(91, 39)
        Me.cmdYouTube.TabIndex = 19
        Me.cmdYouTube.UseVisualStyleBackColor = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = My.MySettings.Default.myBackColor
        Me.ClientSize = New System.Drawing.Size(1256, 440)
        Me.Controls.Add(Me.cmdYouTube)
        Me.Controls.Add(Me.cmdeBay)
        Me.Controls.Add(Me.cmdForward)
        Me.Controls.Add(Me.cmdReload)
        Me.Controls.Add(Me.cmdBack)
        Me.Controls.Add(Me.cmdAddBM)
        Me.Controls.Add(Me.cmdBookmarks)
        Me.Controls.Add(Me.Tree)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdFacebook)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdBGColor)
        Me.Controls.Add(Me.cmdYahoo)
        Me.Controls.Add(Me.cmdGoogle)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.Pbar1)
        Me.Controls.Add(Me.cmdGo)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.wb1)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", My.MySettings.Default, "myBackColor", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.Text = "SimpleSurf V1.0"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents wb1 As System.Windows.Forms.WebBrowser
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents cmdGo As System.Windows.Forms.Button
    Friend WithEvents Pbar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents cmdGoogle As System.Windows.Forms.Button
    Friend WithEvents cmdYahoo As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents cmdBGColor As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdFacebook As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Tree As System.Windows.Forms.TreeView
    Friend WithEvents cmdBookmarks As System.Windows.Forms.Button
    Friend WithEvents cmdAddBM As System.Windows.Forms.Button
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents cmdReload As System.Windows.Forms.Button
    Friend WithEvents cmdForward As System.Windows.Forms.Button
    Friend WithEvents cmdeBay As System.Windows.Forms.Button
    Friend WithEvents cmdYouTube As System.Windows.Forms.Button
End Class
