<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form12
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form12))
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.simpleBrowserToolStrip = New System.Windows.Forms.ToolStrip()
        Me.browserBackButton = New System.Windows.Forms.ToolStripButton()
        Me.browserForwardButton = New System.Windows.Forms.ToolStripButton()
        Me.browserStopButton = New System.Windows.Forms.ToolStripButton()
        Me.browserRefreshButton = New System.Windows.Forms.ToolStripButton()
        Me.browserSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.browserAddressLabel = New System.Windows.Forms.ToolStripLabel()
        Me.browserAddressTextBox = New System.Windows.Forms.ToolStripTextBox()
        Me.browserGoButton = New System.Windows.Forms.ToolStripButton()
        Me.simpleBrowserStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.browserStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.browserHomeButton = New System.Windows.Forms.ToolStripButton()
        Me.simpleBrowserToolStrip.SuspendLayout()
        Me.simpleBrowserStatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or ((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right))), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 25)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(746, 520)
        Me.WebBrowser1.TabIndex = 0
        '
        'simpleBrowserToolStrip
        '
        Me.simpleBrowserToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.browserHomeButton, Me.browserBackButton, Me.browserForwardButton, Me.browserStopButton, Me.browserRefreshButton, Me.browserSeparator, Me.browserAddressLabel, Me.browserAddressTextBox, Me.browserGoButton})
        Me.simpleBrowserToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.simpleBrowserToolStrip.Name = "simpleBrowserToolStrip"
        Me.simpleBrowserToolStrip.Size = New System.Drawing.Size(746, 25)
        Me.simpleBrowserToolStrip.TabIndex = 2
        Me.simpleBrowserToolStrip.Text = "toolStrip1"
        '
        'browserBackButton
        '
        Me.browserBackButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.browserBackButton.Name = "browserBackButton"
        Me.browserBackButton.Size = New System.Drawing.Size(38, 22)
        Me.browserBackButton.Text = "Back"
        '
        'browserForwardButton
        '
        Me.browserForwardButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.browserForwardButton.Name = "browserForwardButton"
        Me.browserForwardButton.Size = New System.Drawing.Size(60, 22)
        Me.browserForwardButton.Text = "Forward"
        '
        'browserStopButton
        '
        Me.browserStopButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.browserStopButton.Name = "browserStopButton"
        Me.browserStopButton.Size = New System.Drawing.Size(38, 22)
        Me.browserStopButton.Text = "Stop"
        '
        'browserRefreshButton
        '
        Me.browserRefreshButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.browserRefreshButton.Name = "browserRefreshButton"
        Me.browserRefreshButton.Size = New System.Drawing.Size(56, 22)
        Me.browserRefreshButton.Text = "Refresh"
        '
        'browserSeparator
        '
        Me.browserSeparator.Name = "browserSeparator"
        Me.browserSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'browserAddressLabel
        '
        Me.browserAddressLabel.Name = "browserAddressLabel"
        Me.browserAddressLabel.Size = New System.Drawing.Size(63, 22)
        Me.browserAddressLabel.Text = "Address: "
        '
        'browserAddressTextBox
        '
        Me.browserAddressTextBox.AutoSize = False
        Me.browserAddressTextBox.Name = "browserAddressTextBox"
        Me.browserAddressTextBox.Size = New System.Drawing.Size(300, 21)
        Me.browserAddressTextBox.Text = "msdn.microsoft.com"
        '
        'browserGoButton
        '
        Me.browserGoButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.browserGoButton.Name = "browserGoButton"
        Me.browserGoButton.Size = New System.Drawing.Size(27, 22)
        Me.browserGoButton.Text = "Go"
        '
        'simpleBrowserStatusStrip
        '
        Me.simpleBrowserStatusStrip.AutoSize = False
        Me.simpleBrowserStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.browserStatusLabel})
        Me.simpleBrowserStatusStrip.Location = New System.Drawing.Point(0, 523)
        Me.simpleBrowserStatusStrip.Name = "simpleBrowserStatusStrip"
        Me.simpleBrowserStatusStrip.Size = New System.Drawing.Size(746, 25)
        Me.simpleBrowserStatusStrip.TabIndex = 3
        '
        'browserStatusLabel
        '
        Me.browserStatusLabel.AutoSize = False
        Me.browserStatusLabel.Name = "browserStatusLabel"
        Me.browserStatusLabel.Size = New System.Drawing.Size(814, 20)
        Me.browserStatusLabel.Spring = True
        Me.browserStatusLabel.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'browserHomeButton
        '
        Me.browserHomeButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.browserHomeButton.Image = CType(resources.GetObject("browserHomeButton.Image"), System.Drawing.Image)
        Me.browserHomeButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.browserHomeButton.Name = "browserHomeButton"
        Me.browserHomeButton.Size = New System.Drawing.Size(45, 22)
        Me.browserHomeButton.Text = "Home"
        '
        'Form12
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(746, 548)
        Me.Controls.Add(Me.simpleBrowserStatusStrip)
        Me.Controls.Add(Me.simpleBrowserToolStrip)
        Me.Controls.Add(Me.WebBrowser1)
        Me.KeyPreview = True
        Me.Name = "Form12"
        Me.Text = "User's Guide to Coancestry"
        Me.simpleBrowserToolStrip.ResumeLayout(False)
        Me.simpleBrowserToolStrip.PerformLayout()
        Me.simpleBrowserStatusStrip.ResumeLayout(False)
        Me.simpleBrowserStatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents simpleBrowserToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents browserBackButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents browserForwardButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents browserStopButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents browserRefreshButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents browserSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents browserAddressLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents browserAddressTextBox As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents browserGoButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents simpleBrowserStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents browserStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents browserHomeButton As System.Windows.Forms.ToolStripButton
End Class
