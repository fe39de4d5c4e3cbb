' Shows a local HTML user's guide in an embedded browser control, with back, forward, stop,
' refresh, home and go controls. On load the guide path is built from CurrentDir and kept in Path,
' which the home button reuses. The Navigating and Navigated events keep the status label and
' address box in step with the browser. The Go button and the Enter key both navigate to whatever
' address is typed in the box.
Imports System.Drawing.Printing
Imports System.IO
Imports Microsoft.Win32


Public Class Form12

    ''' <summary>
    ''' Full path to the guide file, set once on load and reused by the home button.
    ''' </summary>
    Private Path As String

    'Loads the user's guide page
    Private Sub Form12_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WebBrowser1.AllowWebBrowserDrop = False
        Path = CurrentDir & "\CoancestryUserGuide.htm"
        If Path <> String.Empty Then
            Try
                ' A missing file gets a message instead of a navigation attempt, so the browser
                ' stays blank.
                If File.Exists(Path) Then
                    WebBrowser1.Url = New Uri(Path)
                Else
                    MessageBox.Show("The browser could not navigate to " & Path & ".", Me.Text)
                End If
            Catch ex As ApplicationException
                MessageBox.Show("The following error occurred:" & ex.Message)
            End Try
        End If
    End Sub

    Private Property browserUrl() As String
        Get
            ' Trimmed so that spaces around the typed address never reach the Uri constructor.
            Return Me.browserAddressTextBox.Text.Trim()
        End Get
        Set(ByVal Value As String)
            Me.browserAddressTextBox.Text = Value
        End Set
    End Property

    Private Sub updateBrowserStatus(ByVal message As String)

        ' An empty or whitespace-only message falls back to "Ready"; Navigated passes String.Empty
        ' to get this default.
        If message.Trim() = String.Empty Then
            message = "Ready"
        End If

        Me.browserStatusLabel.Text = message
    End Sub

    'Goes back a page (back button)
    Private Sub browserBackButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles browserBackButton.Click
        WebBrowser1.GoBack()
    End Sub

    'Goes forward a page (forward button)
    Private Sub browserForwardButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles browserForwardButton.Click
        WebBrowser1.GoForward()
    End Sub

    'Stops the page from loading any more if it is stuck (stop button)
    Private Sub browserStopButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles browserStopButton.Click
        WebBrowser1.Stop()
    End Sub

    'Re-loads the current page (refresh button)
    Private Sub browserRefreshButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles browserRefreshButton.Click
        WebBrowser1.Refresh()
    End Sub

    'Navigates to the listed address (go button)
    Private Sub browserGoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles browserGoButton.Click
        Navigate()
    End Sub

    Private Sub Navigate()
        Try
            ' New Uri throws on text that is not an absolute URI, such as a bare word with no
            ' scheme, and the bare Catch turns that into the Invalid Url message.
            Me.WebBrowser1.Navigate(New Uri(Me.browserUrl))
        Catch
            MessageBox.Show("Invalid Url.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub webBrowser1_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles WebBrowser1.Navigated
        ' Writes the address that was actually loaded back into the box, so a followed link or
        ' redirect shows its real URL.
        Me.browserUrl = e.Url.ToString()
        updateBrowserStatus(String.Empty)
    End Sub

    Private Sub webBrowser1_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        updateBrowserStatus("Navigating...")

        Cursor.Current = Cursors.WaitCursor
    End Sub

    Public Sub Form12_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Keys.Enter has the value 13, the carriage-return character that KeyPress reports for the
        ' Enter key.
        If e.KeyChar = Chr(Keys.Enter) Then
            Navigate()
        End If

    End Sub

    'Re-loads the program's home page (home button)
    Private Sub browserHomeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles browserHomeButton.Click
        ' Assigning Url navigates to the guide in the same way as the initial load.
        WebBrowser1.Url = New Uri(Path)
    End Sub

End Class
