Imports Coancestry
Imports System.Drawing.Printing

''' <summary>
''' Tests for saving the active MDI child, printing its text, print preview, the guide's address
''' box, and the clipboard and toolbar. Each test body goes through UI.Run on the shared UI thread
''' and works on the program's default form instances, such as Forms.Form10. Each test closes its
''' project or form at the end, so the next test starts from a closed state. ShowText puts a file
''' into Form10 through the global Form10TextBoxFileName. Pages raises PrintDocument1's protected
''' print events by reflection, so no printer is needed, and returns each drawn page.
''' </summary>
Public Class FileTests

    ''' <summary>
    ''' Writes the text to notes.txt in a fresh folder and has Form10 show it. It returns the path
    ''' so a caller can check what Save writes back to that file.
    ''' </summary>
    Private Shared Function ShowText(ByVal text As String) As String
        Dim file As String = Path.Combine(NewFolder(), "notes.txt")
        IO.File.WriteAllText(file, text)
        ' Form10 finds its file through this global, so the global has to be set before ShowFile
        ' is called.
        Form10TextBoxFileName = file
        Forms.Form10.ShowFile()
        Return file
    End Function

    ''' <summary>
    ''' First the genotype list is saved, then Form10's edited text is saved with Save and again
    ''' with Save As, and Save As moves Form10 onto the new file.
    ''' </summary>
    <Fact>
    Public Sub SaveAndSaveAsWriteTheActiveListOrText()
        UI.Run(Sub()
                   Dim f As Form1 = MainForm()
                   Dim folder As String = EngineTests.SmallProject()
                   Assert.True(f.OpenProject(folder))
                   f.GenotypeToolStripMenuItem.PerformClick()
                   Dim copy As String = Path.Combine(folder, "copy.txt")
                   f.SaveActiveChild(copy)
                   ' Every expected line keeps a trailing space after its last allele value.
                   Assert.Equal({"AA1 1 2 3 4 ", "AA2 1 2 3 5 ", "BB1 1 1 0 0 "}, IO.File.ReadAllLines(copy))
                   Dim file As String = ShowText("one" & vbLf)
                   Forms.Form10.TextBox1.Text = "two"
                   ' Save with no path given writes the box's current text over the file Form10
                   ' was showing.
                   f.SaveToolStripMenuItem.PerformClick()
                   Assert.Equal("two", IO.File.ReadAllText(file))
                   Dim other As String = Path.Combine(folder, "other.txt")
                   f.SaveActiveChild(other)
                   Assert.Equal("two", IO.File.ReadAllText(other))
                   ' After Save As, both Form10's caption and the global name the new file, so a
                   ' later Save would write there.
                   Assert.Equal(other, Forms.Form10.Text) : Assert.Equal(other, Form10TextBoxFileName)
                   f.CloseProject()
               End Sub)
    End Sub

    ' Raises PrintDocument1's BeginPrint and PrintPage events on a page of its own (this machine
    ' has no printer), each page on a bitmap of its own, and gives the pages drawn as PNG.
    Private Shared Function Pages(ByVal f As Form1) As List(Of Byte())
        ' OnBeginPrint and OnPrintPage are protected methods of PrintDocument, so reflection calls
        ' them on PrintDocument1 directly. This raises the form's handlers with no print
        ' controller involved.
        Dim raise As Action(Of String, EventArgs) = Sub(name, args) GetType(PrintDocument).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.PrintDocument1, {args})
        ' BeginPrint is raised once before the first page, in the same order as a real print job.
        raise("OnBeginPrint", New PrintEventArgs)
        Dim drawn As New List(Of Byte())
        Dim e As PrintPageEventArgs
        Do
            Using page As New Bitmap(850, 1100), g As Graphics = Graphics.FromImage(page), png As New MemoryStream
                ' The sizes are in hundredths of an inch: an 8.5 by 11 inch page with one-inch
                ' margins, giving a 650 by 900 drawing area.
                e = New PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), Nothing)
                raise("OnPrintPage", e)
                page.Save(png, Imaging.ImageFormat.Png)
                drawn.Add(png.ToArray)
            End Using
        Loop While e.HasMorePages AndAlso drawn.Count < 10
        Return drawn
    End Function

    ''' <summary>
    ''' Three short lines fit on one page, while a hundred numbered lines run past the 900-unit
    ''' margin height onto a second page.
    ''' </summary>
    <Fact>
    Public Sub PrintingLaysTheActiveTextOutPageAfterPage()
        UI.Run(Sub()
                   Dim f As Form1 = MainForm()
                   ShowText("a" & vbCrLf & "b" & vbCrLf & "c")
                   ' The text comes back with its CRLF line breaks intact.
                   Assert.Equal({"a", "b", "c"}, f.ActiveChildText.Split({vbCrLf}, StringSplitOptions.None))
                   Assert.Equal(1, Pages(f).Count)
                   ShowText(String.Join(vbCrLf, Enumerable.Range(1, 100)))
                   Assert.Equal(2, Pages(f).Count)
                   Forms.Form10.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' A 150-line text lays out as three pages. Printing only page 2 must draw one bitmap that is
    ''' identical, byte for byte, to page 2 of the full print.
    ''' </summary>
    <Fact>
    Public Sub APrintOfSomePagesDrawsOnlyThoseOfTheWholeLayout()
        UI.Run(Sub()
                   Dim f As Form1 = MainForm()
                   ShowText(String.Join(vbCrLf, Enumerable.Range(1, 150)))
                   Dim all As List(Of Byte()) = Pages(f)
                   Dim settings As PrinterSettings = f.PrintDocument1.PrinterSettings
                   settings.PrintRange = PrintRange.SomePages : settings.FromPage = 2 : settings.ToPage = 2
                   Dim some As List(Of Byte()) = Pages(f)
                   ' PrinterSettings belongs to the shared form, so the range is put back before
                   ' later tests print.
                   settings.PrintRange = PrintRange.AllPages
                   Assert.Equal(3, all.Count)
                   Assert.Equal({all(1)}, some)
                   Forms.Form10.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintPreviewLeavesTheDocumentItsPrintingController()
        UI.Run(Sub()
                   Dim f As Form1 = MainForm()
                   ShowText("a")
                   ' The controller is captured before the preview opens, so Assert.Same can
                   ' compare the object afterwards.
                   Dim printing As PrintController = f.PrintDocument1.PrintController
                   ' Closes the preview, or the message that no printer is installed.
                   UI.Answer()
                   ' The click blocks in a modal window until the timer started by UI.Answer
                   ' closes it.
                   f.PrintPreviewToolStripMenuItem.PerformClick()
                   Assert.Same(printing, f.PrintDocument1.PrintController)
                   Forms.Form10.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub EnterInTheGuidesAddressBoxGoesThere()
        UI.Run(Sub()
                   MainForm.GuideToolStripMenuItem.PerformClick()
                   Dim g As Form12 = Forms.Form12
                   g.browserAddressTextBox.Text = "no address"
                   UI.Answer()
                   ' The Enter key's character as the address box receives it.
                   Dim box As TextBox = g.browserAddressTextBox.TextBox
                   ' 0x102 is WM_CHAR and 13 is the carriage return. ProcessKeyMessage is
                   ' protected on Control, so it is invoked by reflection on the inner TextBox of
                   ' the toolbar box. The Enter key then passes through the control's own key
                   ' handling.
                   GetType(Control).GetMethod("ProcessKeyMessage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {Message.Create(box.Handle, &H102, New IntPtr(13), IntPtr.Zero)})
                   Assert.Equal({"Invalid Url."}, UI.Messages)
                   g.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub CopyPutsTheListOnTheClipboardAndTheToolbarFollowsTheActiveWindow()
        UI.Run(Sub()
                   Dim f As Form1 = MainForm()
                   Assert.True(f.OpenProject(EngineTests.SmallProject()))
                   f.GenotypeToolStripMenuItem.PerformClick()
                   Assert.True(f.SaveToolStripButton.Enabled) : Assert.True(f.CopyToolStripButton.Enabled)
                   f.CopyToolStripButton.PerformClick()
                   ' The clipboard holds tab-separated rows. The header row has column numbers 1
                   ' to 5, each followed by a tab, and each later row starts with the individual's
                   ' name.
                   Assert.StartsWith("1" & vbTab & "2" & vbTab & "3" & vbTab & "4" & vbTab & "5" & vbTab & vbCrLf & "AA1" & vbTab & "1" & vbTab, Clipboard.GetText())
                   ' The menu item is enabled by hand, and ExclusionProb.txt is written into the
                   ' project folder so that Form5 has a file to show.
                   f.ExclusionProbabilityToolStripMenuItem.Enabled = True
                   IO.File.WriteAllText(Path.Combine(ProjectPath, "ExclusionProb.txt"), "1 0.5 0.5 0.5" & vbLf)
                   f.ExclusionProbabilityToolStripMenuItem.PerformClick()
                   Assert.Same(Forms.Form5, f.ActiveMdiChild)
                   ' With Form5 active, Save and Paste are greyed out, which shows the toolbar
                   ' following the active child window.
                   Assert.False(f.SaveToolStripButton.Enabled) : Assert.False(f.PasteToolStripButton.Enabled)
                   f.CloseProject()
               End Sub)
    End Sub

End Class
