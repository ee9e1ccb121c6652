''' <summary>
''' Tests the named patterns MainForm keeps in NamEx.regex, which holds records of three lines each:
''' name, pattern and replacement. The constructor and Dispose delete that file, and xUnit builds a
''' new instance for each test, so every test starts without the file and leaves none behind. Tests
''' either seed the file before the form opens and check what the list shows, or drive Add, Update
''' and Delete and read the file back. Names sorts the listed names so that the assertions don't
''' depend on the list's order.
''' </summary>
Public Class StoredPatternTests
    Implements IDisposable

    Public Sub New()
        IO.File.Delete(ExpressionsFile)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(ExpressionsFile)
    End Sub

    Private Function Names(ByVal Main As MainForm) As String()
        Return Main.StoredPatterns.Items.Cast(Of String).OrderBy(Function(N) N).ToArray()
    End Function

    <Fact>
    Sub AddStoresUnderANameAndRefusesAnEmptyOne()
        Using Main = OpenMainForm()
            Main.txbPattern.Text = "\d+"
            Main.txbReplace.Text = "N"
            ' Answer types Numbers into the name prompt and clicks OK, and the file then holds one
            ' record of three lines.
            Answer("OK", "Numbers")
            Main.butAdd.PerformClick()
            Assert.Equal({"Numbers"}, Names(Main))
            Assert.Equal({"Numbers", "\d+", "N"}, IO.File.ReadAllLines(ExpressionsFile))
            ' A name that is already stored takes the new pattern.
            Main.txbPattern.Text = "\d"
            Answer("OK", "Numbers")
            Main.butAdd.PerformClick()
            Assert.Equal({"Numbers", "\d", "N"}, IO.File.ReadAllLines(ExpressionsFile))

            ' With an empty name, two dialogs open, the name prompt and then the Empty Name
            ' message, and nothing is added.
            Dim Seen = Answer("OK", "", Times:=2)
            Main.butAdd.PerformClick()
            Assert.Equal(2, Seen.Count)
            Assert.StartsWith("Empty Name", Seen(1))
            Assert.Equal({"Numbers"}, Names(Main))
        End Using
    End Sub

    <Fact>
    Sub StoredPatternsAreListedAtStartAndSelectingOnePreviews()
        IO.File.WriteAllLines(ExpressionsFile, {"Numbers", "\d", "#", "Dots", "\.", "_"})
        Using Main = OpenMainForm()
            Browse(Main, NewFolder("a1.txt"))
            Assert.Equal({"Dots", "Numbers"}, Names(Main))
            ' Selecting an entry fills both boxes and previews at once: a1.txt becomes a#.txt
            ' without a Preview click.
            Main.StoredPatterns.SelectedItem = "Numbers"
            Assert.Equal({"\d", "#"}, {Main.txbPattern.Text, Main.txbReplace.Text})
            Assert.Equal("a#.txt", Rows(Main)("a1.txt").SubItems(2).Text)
        End Using
    End Sub

    <Fact>
    Sub UpdateAndDeleteChangeTheFile()
        IO.File.WriteAllLines(ExpressionsFile, {"Numbers", "\d", "#", "Dots", "\.", "_"})
        Using Main = OpenMainForm()
            ' With nothing selected, Update and Delete change nothing.
            Main.txbPattern.Text = "x"
            Main.butUpdate.PerformClick()
            ' Seen stays empty, so with nothing selected Delete asks no question at all.
            Dim Seen = Answer("Yes")
            Main.butDelete.PerformClick()
            Assert.Empty(Seen)
            Assert.Equal({"Dots", "Numbers"}, Names(Main))
            Assert.Equal({"Numbers", "\d", "#", "Dots", "\.", "_"}, IO.File.ReadAllLines(ExpressionsFile))
            Main.StoredPatterns.SelectedItem = "Numbers"
            Main.txbPattern.Text = "\d+"
            Main.butUpdate.PerformClick()
            ' Only the Numbers record is checked, as its three lines joined with carriage returns
            ' dropped, so its place in the file doesn't matter.
            Assert.Contains(String.Join(vbLf, "Numbers", "\d+", "#"), IO.File.ReadAllText(ExpressionsFile).Replace(vbCr, ""))
            Main.StoredPatterns.SelectedItem = "Dots"
            Answer("Yes")
            Main.butDelete.PerformClick()
            Assert.Equal({"Numbers"}, Names(Main))
            Assert.Equal({"Numbers", "\d+", "#"}, IO.File.ReadAllLines(ExpressionsFile))
        End Using
    End Sub

    <Fact>
    Sub HoveringTheListShowsTheSelectedEntry()
        IO.File.WriteAllLines(ExpressionsFile, {"Numbers", "\d", "#"})
        Using Main = OpenMainForm()
            Raise(Main.StoredPatterns, "OnMouseHover", EventArgs.Empty)
            ' With nothing selected no tooltip is set. The If turns a Nothing result into "" so
            ' both cases compare alike.
            Assert.Equal("", If(Main.ToolTip.GetToolTip(Main.StoredPatterns), ""))
            Main.StoredPatterns.SelectedItem = "Numbers"
            Raise(Main.StoredPatterns, "OnMouseHover", EventArgs.Empty)
            Assert.Equal("Pattern: \d" & vbCrLf & "Replace: #", Main.ToolTip.GetToolTip(Main.StoredPatterns))
        End Using
    End Sub

    ''' <summary>
    ''' Reading stops at a blank name or at a record short of three lines. In "A|1|x|B|2", B lacks a
    ''' replacement and is dropped. In "A|1|x||2|y|C|3|z", the blank name ends the reading, so C is
    ''' never listed.
    ''' </summary>
    <Theory>
    <InlineData("A|1|x|B|2|y", "A B")>
    <InlineData("A|1|x|B|2", "A")>
    <InlineData("A|1|x||2|y|C|3|z", "A")>
    Sub LoadReadsThreeLinesARecordUntilABlankNameOrAPartialRecord(ByVal Lines As String, ByVal Listed As String)
        ' An attribute takes one string, so "|" stands for each line break.
        IO.File.WriteAllLines(ExpressionsFile, Lines.Split("|"c))
        Using Main = OpenMainForm()
            Assert.Equal(Listed.Split(" "c), Names(Main))
        End Using
    End Sub
End Class
