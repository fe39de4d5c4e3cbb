Public Class Form9

    Private Sub Form9_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '---------------------------------------------------------------------
        ' Use Triangle plot as default plotting method.
        RadioButton1.Checked = True
        '---------------------------------------------------------------------
        ' Specify the items of ListBox1 according to selected radiobutton 
        ChangeSelectionMode()
        '---------------------------------------------------------------------
        ' Refresh the design of form9
        form9Design()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' If this sub executes when user does not select eny item.
        If ListBox1.SelectedIndices.Count = 0 Then
            ' Leaving without setting DialogResult keeps the dialog open for another choice.
            MsgBox("No valid selection has been made about estimators to plot!", MsgBoxStyle.Exclamation, "Error Information")
            Exit Sub
        Else
            ' Check if estimates are available 
            For Each idx As Integer In ListBox1.SelectedIndices
                ' Items are matched by text, not index, because the list order differs per plot
                ' type. An item with no Case here, such as TrueValue, passes without an
                ' availability check.
                Select Case ListBox1.Items(idx).ToString
                    Case "TrioML"
                        ' A zero RMethod entry means no estimates; the slots are TrioML 0, Wang 1,
                        ' LynchRd 3 and DyadML 6.
                        If RMethod(0) = 0 Then
                            MsgBox("Estimates unavailable from the selected estimator!", _
                                     MsgBoxStyle.Exclamation, "Error Information")
                            Exit Sub
                        End If
                    Case "DyadML"
                        If RMethod(6) = 0 Then
                            MsgBox("Estimates unavailable from the selected estimator!", _
                                     MsgBoxStyle.Exclamation, "Error Information")
                            Exit Sub
                        End If
                    Case "Wang"
                        If RMethod(1) = 0 Then
                            MsgBox("Estimates unavailable from the selected estimator!", _
                                     MsgBoxStyle.Exclamation, "Error Information")
                            Exit Sub
                        End If
                    Case "LynchRd"
                        If RMethod(3) = 0 Then
                            MsgBox("Estimates unavailable from the selected estimator!", _
                            MsgBoxStyle.Exclamation, "Error Information")
                            Exit Sub
                        End If
                End Select
            Next
        End If
        '-----------------------------------------------------------------------
        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the button being cleared and the one being set, so the list is
    ''' rebuilt twice per switch; each rebuild is complete, so this is harmless.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        ChangeSelectionMode()
    End Sub


    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        ChangeSelectionMode()
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        ChangeSelectionMode()
    End Sub

    Private Sub ChangeSelectionMode()
        'When user choose the contour plot, the listbox will set as single selection mode.
        If RadioButton2.Checked = True Then
            ' The contour plot takes exactly one estimator.
            ListBox1.SelectionMode = SelectionMode.One
            ToolTip1.SetToolTip(Me.ListBox1, "Select one estimator to plot")
        Else
            ListBox1.SelectionMode = SelectionMode.MultiExtended
            ToolTip1.SetToolTip(Me.ListBox1, "Select one or more estimators to plot")
        End If
        'When user choose different plots, the boxlist will be different.
        ListBox1.Items.Clear()

        'When user choose multi-point plot, the listbox will show all the estimators, and if user choose simulated data, true estimates will be available.
        ListBox1.Items.Add("TrioML")
        ' The triangle plot offers only TrioML and DyadML.
        If RadioButton1.Checked = True Then
            ListBox1.Items.Add("DyadML")
        Else
            ListBox1.Items.Add("Wang")
            ListBox1.Items.Add("LynchRd")
            ListBox1.Items.Add("DyadML")
        End If

        ' TrueValue is offered only for simulated genotypes.
        If SimulateGenotype = True Then
            ListBox1.Items.Add("TrueValue")
        End If
    End Sub

    Private Sub Form9_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' The size has been changed, refresh the design.
        form9Design()
    End Sub

    Private Sub form9Design()
        '---------------------------------------------------------------------
        ' Empirically make the form works well with different screen
        ' resolutions.
        Dim BlockWidth As Integer
        Dim BlockHeight As Integer

        '-----------------------------------------------------
        ' The width and height of the block of controls.
        BlockWidth = 341
        BlockHeight = 320

        '-----------------------------------------------------
        ' Redesign the location of the components.
        Dim location(1) As Integer

        ' The 341 width is the GroupBox offset 212 plus its width 129, so the whole block is
        ' centred. For example, a width of 841 gives (841 - 341) \ 2 = 250.
        location(0) = (Size.Width - BlockWidth) \ 2
        location(1) = (Size.Height - BlockHeight) \ 2

        ' Every other control is placed relative to Panel1, so changing one offset means checking
        ' the others.
        Panel1.Location = New Size(location(0), location(1))
        GroupBox1.Location = New Size(location(0) + 212, location(1))
        Button1.Location = New Size(location(0) + 27, location(1) + 316)
        Button2.Location = New Size(location(0) + 227, location(1) + 316)
    End Sub

End Class
