''' <summary>
''' A double-click on the list view passes it to CopyListViewToClipboard.
''' </summary>
Public Class Form2

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        CopyListViewToClipboard(ListView1)
    End Sub

End Class
