Imports Microsoft.Win32

''' <summary>
''' Each test opens a MainForm, lists a new temporary folder through Browse, sets the pattern and
''' replace boxes and clicks buttons, then checks rows, status texts and the files left on disk. A
''' dialog opened by a click is modal, so its answer is set up with Answer before the click;
''' PerformClick returns only after the answering timer has closed it.
''' </summary>
Public Class FileJobTests
    <Fact>
    Sub BrowseAndRefreshListTheFolder()
        ' After browsing, the status reads 2 Files. The third file exists only on disk, and the
        ' count reaches 3 only because Refresh reads the folder again.
        Dim Folder = NewFolder("a.txt", "b.txt")
        Using Main = OpenMainForm()
            Browse(Main, Folder)
            Assert.Equal("NamEx - " & Folder, Main.Text)
            Assert.Equal("2 Files", Main.StatusTotal.Text)
            IO.File.WriteAllText(IO.Path.Combine(Folder, "c.txt"), "")
            Main.RefreshButton.PerformClick()
            Assert.Equal("3 Files", Main.StatusTotal.Text)
            Assert.True(Rows(Main).ContainsKey("c.txt"))
        End Using
    End Sub

    <Fact>
    Sub PreviewJoinsAndReplacesEveryMatchAndCountsFiles()
        Using Main = OpenMainForm()
            Browse(Main, NewFolder("a1b2.txt", "notes.md"))
            ' a1b2.txt has two digits, so \d with # previews a#b#.txt and the match column joins
            ' both matches as 12. notes.md has no digit and keeps an empty match column. The
            ' status counts matched files, not matches, so two matches in one file give 1 Matches.
            Main.txbPattern.Text = "\d"
            Main.txbReplace.Text = "#"
            Main.butPreview.PerformClick()
            Dim Matched = Rows(Main)("a1b2.txt")
            Assert.Equal({"a1b2.txt", "12", "a#b#.txt"}, {Matched.SubItems(0).Text, Matched.SubItems(1).Text, Matched.SubItems(2).Text})
            ' A matched row comes out blue on silver. The toggle and rename tests read silver as
            ' enabled and white as disabled.
            Assert.Equal({Color.Blue, Color.Silver}, {Matched.ForeColor, Matched.BackColor})
            Assert.Equal("", Rows(Main)("notes.md").SubItems(1).Text)
            Assert.Equal("1 Matches", Main.StatusMatches.Text)

            ' An invalid pattern brings its message and keeps the last preview.
            Dim Seen = Answer("OK")
            ' The pattern "(" opens a group it never closes, so it is not a valid expression.
            ' After the message, the row still shows a#b#.txt, so a failed preview leaves the last
            ' one in place.
            Main.txbPattern.Text = "("
            Main.butPreview.PerformClick()
            Assert.Contains("The regular expression is not valid", Seen.Single())
            Assert.Equal("a#b#.txt", Rows(Main)("a1b2.txt").SubItems(2).Text)
        End Using
    End Sub

    <Fact>
    Sub ActivatingAMatchedRowTogglesIt()
        Using Main = OpenMainForm()
            Browse(Main, NewFolder("a1.txt", "b.txt"))
            ' Nothing toggles before a preview.
            Activate(Main, "a1.txt")
            Main.txbPattern.Text = "\d"
            Main.butPreview.PerformClick()
            Assert.Equal(Color.Silver, Rows(Main)("a1.txt").BackColor)
            ' b.txt has no digit and so no preview, and activating it leaves it unmarked.
            Activate(Main, "b.txt")
            Assert.NotEqual(Color.Silver, Rows(Main)("b.txt").BackColor)
            ' Activations flip a matched row silver, white, silver.
            Activate(Main, "a1.txt")
            Assert.Equal(Color.White, Rows(Main)("a1.txt").BackColor)
            Activate(Main, "a1.txt")
            Assert.Equal(Color.Silver, Rows(Main)("a1.txt").BackColor)
        End Using
    End Sub

    <Fact>
    Sub RenameRenamesEnabledPreviewedFilesAndReadsTheListAgain()
        Dim Folder = NewFolder("x1.txt", "y2.txt", "z3.txt", "plain.md")
        ' x1 and y2 match and are renamed. z3 matches but is disabled below, and plain.md has no
        ' digit. y2.txt is read-only, yet it is expected to become y.txt.
        IO.File.SetAttributes(IO.Path.Combine(Folder, "y2.txt"), IO.FileAttributes.ReadOnly)
        Using Main = OpenMainForm()
            Browse(Main, Folder)
            Main.txbPattern.Text = "\d"
            Main.butPreview.PerformClick()
            Activate(Main, "z3.txt")
            Main.butApply.PerformClick()
            ' The ordinal sort puts plain.md before x.txt. z3.txt keeps its name because its row
            ' was disabled.
            Assert.Equal({"plain.md", "x.txt", "y.txt", "z3.txt"}, FilesIn(Folder))
            ' The renamed file's row has an empty preview, so the list was read again from disk
            ' after the rename.
            Assert.Equal("", Rows(Main)("x.txt").SubItems(2).Text)
        End Using
    End Sub

    <Fact>
    Sub RenameLeavesAFileWhoseNameStaysTheSame()
        Dim Folder = NewFolder("a.txt")
        Using Main = OpenMainForm()
            Browse(Main, Folder)
            Main.txbPattern.Text = "a"
            Main.txbReplace.Text = "a"
            Main.butPreview.PerformClick()
            ' Replacing a with a yields the same name. Answer waits for a Yes dialog only to catch
            ' a question, and Seen staying empty shows none was asked.
            Dim Seen = Answer("Yes")
            Main.butApply.PerformClick()
            Assert.Empty(Seen)
            Assert.Equal({"a.txt"}, FilesIn(Folder))
        End Using
    End Sub

    ''' <summary>
    ''' Removing digits maps both a1.txt and a2.txt onto the existing a.txt. Yes answers two
    ''' questions and leaves a.txt alone. No answers two and leaves all three files. Cancel is asked
    ''' once, and the folder still ends as a.txt alone.
    ''' </summary>
    <Theory>
    <InlineData("Yes", 2, "a.txt")>
    <InlineData("No", 2, "a.txt a1.txt a2.txt")>
    <InlineData("Cancel", 1, "a.txt")>
    Sub RenameOntoAnExistingFileAsks(ByVal Choice As String, ByVal Asked As Integer, ByVal Left As String)
        Dim Folder = NewFolder("a.txt", "a1.txt", "a2.txt")
        Using Main = OpenMainForm()
            Browse(Main, Folder)
            Main.txbPattern.Text = "\d"
            Main.butPreview.PerformClick()
            ' Two answers cover both collisions. With Cancel the timer stays armed, and the next
            ' OpenMainForm disposes it.
            Dim Seen = Answer(Choice, Times:=2)
            Main.butApply.PerformClick()
            Assert.Equal(Asked, Seen.Count)
            ' Each Seen entry joins the dialog's caption, control texts and string fields with " |
            ' ", so Contains finds the message wherever the box keeps it.
            Assert.Contains("The rename target [a.txt] already exists", Seen(0))
            Assert.Equal(Left.Split(" "c), FilesIn(Folder))
        End Using
    End Sub

    <Fact>
    Sub DeleteRemovesMatchedEnabledFilesOnly()
        Dim Folder = NewFolder("a1.txt", "b2.txt", "c.txt")
        Using Main = OpenMainForm()
            Browse(Main, Folder)
            Main.txbPattern.Text = "\d"
            Main.txbReplace.Text = ""
            ' a1 and b2 match and c does not. Disabling b2 leaves only a1 to delete.
            Main.butPreview.PerformClick()
            Activate(Main, "b2.txt")
            Answer("Yes")
            Main.DeleteFiles.PerformClick()
            Assert.Equal({"b2.txt", "c.txt"}, FilesIn(Folder))
            ' The status drops to 2 Files, so the list is read again after the delete.
            Assert.Equal("2 Files", Main.StatusTotal.Text)
        End Using
    End Sub

    <Fact>
    Sub RightClickAppendsTheNameAndLabelsClearTheirFields()
        Using Main = OpenMainForm()
            Browse(Main, NewFolder("a.txt"))
            Main.txbPattern.Text = "^"
            Dim Row = Main.lsvPreview.Items(0).Bounds
            ' Right-clicking a row appends its name to the pattern: "^" becomes "^a.txt". The
            ' point lies 5 pixels inside the first row's bounds, so a hit test there lands on that
            ' row.
            Raise(Main.lsvPreview, "OnMouseClick", New MouseEventArgs(MouseButtons.Right, 1, Row.X + 5, Row.Y + 5, 0))
            Assert.Equal("^a.txt", Main.txbPattern.Text)
            Main.txbReplace.Text = "x"
            ' Clicking a label clears only its own box: the pattern empties and the replacement
            ' keeps x.
            Raise(Main.lblPattern, "OnClick", EventArgs.Empty)
            Assert.Equal({"", "x"}, {Main.txbPattern.Text, Main.txbReplace.Text})
            Raise(Main.lblReplace, "OnClick", EventArgs.Empty)
            Assert.Equal("", Main.txbReplace.Text)
        End Using
    End Sub

    <Fact>
    Sub HintButtonsShowTheirTextOverTheList()
        Using Main = OpenMainForm()
            ' Each hint button is paired with the Hints text it must show. Raise calls the
            ' protected handlers, so hover and leave fire without a real mouse.
            For Each Hint In {(Main.butClasses, Hints.CharacterClasses), (Main.butQuantifiers, Hints.Quantifiers), (Main.butEscapes, Hints.Escapes), (Main.butSubstitutions, Hints.Substitutions), (Main.butAssertions, Hints.Assertions)}
                Raise(Hint.Item1, "OnMouseHover", EventArgs.Empty)
                Assert.True(Main.txbHint.Visible)
                Assert.Equal(Hint.Item2, Main.txbHint.Text)
                Raise(Hint.Item1, "OnMouseLeave", EventArgs.Empty)
                Assert.False(Main.txbHint.Visible)
            Next
        End Using
    End Sub

    <Fact>
    Sub ContextButtonAddsAndRemovesTheExplorerEntry()
        ' The key is deleted first so that the button starts as Add Context, and again in Finally
        ' so that a failed assertion leaves no entry behind. Passing False makes a missing key no
        ' error.
        Registry.ClassesRoot.DeleteSubKeyTree("Folder\shell\NamEx", False)
        Try
            Using Main = OpenMainForm()
                Assert.Equal("Add Context", Main.butContext.Text)
                Main.butContext.PerformClick()
                Assert.Equal("Remove Context", Main.butContext.Text)
                Using Command = Registry.ClassesRoot.OpenSubKey("Folder\shell\NamEx\Command")
                    ' The command is the key's default value, named "". It runs NamEx.exe from the
                    ' startup folder with %1, which the shell fills with the folder clicked.
                    Assert.Equal(Application.StartupPath & "\NamEx.exe %1", Command.GetValue(""))
                End Using
                Main.butContext.PerformClick()
                Assert.Equal("Add Context", Main.butContext.Text)
                Assert.Null(Registry.ClassesRoot.OpenSubKey("Folder\shell\NamEx"))
            End Using
        Finally
            Registry.ClassesRoot.DeleteSubKeyTree("Folder\shell\NamEx", False)
        End Try
    End Sub
End Class
