' Renames the files of one folder with a regular expression, showing a preview before anything
' changes on disk. GetFiles reads the folder's file names into Files, ProcessFiles matches
' txbPattern against each name to fill its Matches and Renamed preview, and PopulateFiles draws
' one list row per entry. ApplyChanges or DeleteFiles_Click then acts on the matched rows that are
' still enabled, and the folder is read again afterwards. Named pattern and replacement pairs are
' kept in Expressions and saved as a text file next to the executable. Registry calls add or
' remove a folder shell verb, and a thread-pool task checks for a newer version at most once every
' seven days.
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Net
Imports Microsoft.Win32

Public Class MainForm
    Const EXPRESSIONSFILE = "NamEx.regex"
    Const UPDATEURL = "http://updates.example/svn/trunk/AssemblyInfo.vb"
    ''' <summary>
    ''' Has the same signature as ShowStatus, so the update check can pass it to BeginInvoke and set
    ''' the status text on the UI thread.
    ''' </summary>
    Public Delegate Sub ShowStatusDelegate(ByVal Buffer As String)
    ''' <summary>
    ''' One entry per file in CurrentPath. Matches and Renamed stay Nothing until ProcessFiles sets
    ''' them, and Enabled records whether the user has left the match switched on.
    ''' </summary>
    Private Class FileClass
        Public Name As String
        Public Matches As String
        Public Renamed As String
        Public Enabled As Boolean
    End Class

    Public Class StoredExpression
        Public DisplayName As String
        Public Pattern As String
        Public Replace As String
    End Class

    ''' <summary>
    ''' Holds one entry per list row, in the same order. PopulateFiles stores each row's index in
    ''' the row, and lsvPreview_ItemActivate uses it to find the entry again.
    ''' </summary>
    Private Files(-1) As FileClass
    ''' <summary>
    ''' Set by PopulateContextButton to show whether the shell key exists, and read by SetContext to
    ''' choose between adding and removing it.
    ''' </summary>
    Private ContextActive As Boolean
    Private CurrentPath As String
    Private TotalMatches As Integer
    ''' <summary>
    ''' Maps a DisplayName string to its StoredExpression, so each display name can appear only
    ''' once.
    ''' </summary>
    Private Expressions As New Hashtable

    Public Sub PopulateContextButton()
        ' The key sits under the Folder class, so its verb appears in the right-click menu of
        ' folders in Explorer.
        Dim ContextKey = Registry.ClassesRoot.OpenSubKey("Folder\shell\NamEx")
        If ContextKey Is Nothing Then
            ContextActive = False
            butContext.Text = "Add Context"
        Else
            ContextActive = True
            butContext.Text = "Remove Context"
            ContextKey.Close()
        End If
    End Sub

    Public Sub SetContext()
        If ContextActive = True Then
            Registry.ClassesRoot.DeleteSubKeyTree("Folder\shell\NamEx")
            ' Reading the registry again lets the button text follow the real key state, not just
            ' an assumed one.
            PopulateContextButton()
        Else
            Dim ShellKey As RegistryKey
            Dim CommandKey As RegistryKey
            ShellKey = Registry.ClassesRoot.CreateSubKey("Folder\shell\NamEx")
            ShellKey.SetValue("", "NamEx")
            CommandKey = ShellKey.CreateSubKey("Command")
            ' Explorer puts the clicked folder's path in place of %1, and MainForm_Load reads it
            ' through Command().
            CommandKey.SetValue("", System.Windows.Forms.Application.StartupPath & "\NamEx.exe %1")
            CommandKey.Close()
            ShellKey.Close()
            PopulateContextButton()
        End If
    End Sub

    Public Sub LoadExpressions()
        If IO.File.Exists(IO.Path.Combine(My.Application.Info.DirectoryPath, EXPRESSIONSFILE)) Then
            Dim SavedData() As String = IO.File.ReadAllLines(IO.Path.Combine(My.Application.Info.DirectoryPath, EXPRESSIONSFILE))
            Dim Current As StoredExpression

            For CurrentLine = 0 To SavedData.Length - 1
                Current = New StoredExpression
                ' Stops at the first blank name line, or when fewer than three lines are left for
                ' a full record. Any records after that point are ignored.
                If SavedData(CurrentLine) = "" Or CurrentLine + 2 >= SavedData.Length Then
                    Exit Sub
                End If
                Current.DisplayName = SavedData(CurrentLine)
                Current.Pattern = SavedData(CurrentLine + 1)
                Current.Replace = SavedData(CurrentLine + 2)
                ' Hashtable.Add raises an exception if the name already exists. butAdd_Click
                ' assigns through the indexer instead, so it replaces an existing entry.
                Expressions.Add(Current.DisplayName, Current)
                CurrentLine += 2
            Next
        End If
    End Sub

    Public Sub SaveExpressions()
        ' The False argument overwrites the file, so it always matches the current contents of
        ' Expressions. Records are written in the Hashtable's enumeration order, which may differ
        ' from the order they were added.
        Using sw As New IO.StreamWriter(IO.Path.Combine(My.Application.Info.DirectoryPath, EXPRESSIONSFILE), False)
            Dim CurrentExpression As StoredExpression
            For Each CurrentExpression In Expressions.Values
                sw.WriteLine(CurrentExpression.DisplayName)
                sw.WriteLine(CurrentExpression.Pattern)
                sw.WriteLine(CurrentExpression.Replace)
            Next
            sw.Close()
        End Using
    End Sub


    Public Sub SetColumns()
        ' These three columns match the three text values each row gets in PopulateFiles. The
        ' fourth value, the row index, has no column.
        lsvPreview.Columns.Add("Original", 240, HorizontalAlignment.Left)
        lsvPreview.Columns.Add("Matched", 100, HorizontalAlignment.Left)
        lsvPreview.Columns.Add("Preview", 240, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' Rebuilds Files from the folder and resets every entry to unmatched. If the folder does not
    ''' exist, only the title changes and the previous Files stays as it was.
    ''' </summary>
    Private Sub GetFiles()
        Dim Current As FileClass
        Dim Iterator As Integer
        If Not IO.Directory.Exists(CurrentPath) Then
            Me.Text = "NamEx"
            Return
        End If

        Me.Text = "NamEx - " & CurrentPath

        Dim CurrentFiles() As String = IO.Directory.GetFiles(CurrentPath)
        ' Empties the array first, so an empty folder leaves Files with no entries.
        ReDim Files(-1)
        For Iterator = 0 To CurrentFiles.Length - 1
            Current = New FileClass
            Current.Name = IO.Path.GetFileName(CurrentFiles(Iterator))
            Current.Enabled = True
            ' The array grows by one slot per file. For 3 files: ReDim Files(0), then Preserve to
            ' 1, then Preserve to 2. Files.Length - 1 is therefore always the current Iterator.
            If Iterator = 0 Then
                ReDim Files(0)
            Else
                ReDim Preserve Files(Iterator)
            End If
            Files(Files.Length - 1) = Current

        Next

    End Sub

    Private Sub PopulateFiles()
        Dim Current As ListViewItem
        Dim FirstMatch As ListViewItem = Nothing
        lsvPreview.BeginUpdate()
        ' BeginUpdate and EndUpdate around the clear-and-refill stop the control from redrawing
        ' once per row.
        lsvPreview.Items.Clear()

        For Iterator = 0 To Files.Length - 1
            Current = New ListViewItem
            Current.Text = Files(Iterator).Name
            Current.SubItems.Add(Files(Iterator).Matches)
            Current.SubItems.Add(Files(Iterator).Renamed)
            ' Keeps the row's index into Files so activating the row can find its entry, whatever
            ' the list's current order.
            Current.SubItems.Add(Iterator)
            If Files(Iterator).Matches = "" Then
                Current.ForeColor = Color.Black
            Else
                If FirstMatch Is Nothing Then
                    FirstMatch = Current
                End If
                Current.ForeColor = Color.Blue
                ' A silver background marks a matched row that is still enabled.
                ' lsvPreview_ItemActivate switches it between silver and white.
                Current.BackColor = Color.Silver
            End If
            lsvPreview.Items.Add(Current)
        Next

        If Not FirstMatch Is Nothing Then
            ' Scrolls so the first matched row is at the top of the list.
            lsvPreview.TopItem = FirstMatch
        End If

        lsvPreview.EndUpdate()
        StatusTotal.Text = Files.Length & " Files"
    End Sub

    ''' <summary>
    ''' Compares the current pattern with every file name and refills Matches and Renamed. All files
    ''' are enabled again, so any rows the user had switched off are reset.
    ''' </summary>
    Private Sub ProcessFiles()
        TotalMatches = 0
        Dim MatchCollection As MatchCollection
        Dim Iterator As Integer
        Dim MatchPattern As Regex
        Try
            ' Building the Regex first checks the pattern. If it is invalid, the method returns
            ' before clearing any entry, so the previous preview stays.
            MatchPattern = New Regex(txbPattern.Text)
        Catch ex As System.ArgumentException
            MessageBox.Show("The regular expression is not valid: " & ex.Message)
            Return
        End Try

        For FileCounter = 0 To Files.Length - 1
            Files(FileCounter).Enabled = True
            Files(FileCounter).Matches = ""
            Files(FileCounter).Renamed = ""
            MatchCollection = MatchPattern.Matches(Files(FileCounter).Name)

            If MatchCollection.Count > 0 Then

                For Iterator = 0 To MatchCollection.Count - 1
                    ' Joins the text of every match. For example, pattern \d on "a1b2.txt" gives
                    ' "12".
                    Files(FileCounter).Matches &= MatchCollection(Iterator).Value
                Next

                ' A pattern that can match empty text, such as "x*", gives matches of length 0.
                ' This check stops such files from counting as matches or getting a new name.
                If Files(FileCounter).Matches.Length > 0 Then
                    TotalMatches += 1
                    ' Replaces every occurrence in the name. For example, pattern \d with an empty
                    ' replacement turns "a1b2.txt" into "ab.txt".
                    Files(FileCounter).Renamed = Regex.Replace(Files(FileCounter).Name, txbPattern.Text, txbReplace.Text)
                End If
            End If

        Next
        StatusMatches.Text = TotalMatches & " Matches"
    End Sub

    Private Sub ApplyChanges()
        Dim Answer As DialogResult
        Dim DeleteAll As Boolean = False
        ShowStatus("Applying patterns...")
        For Iterator = 0 To Files.Length - 1
            ' Only files with a new preview name that are still toggled on are touched.
            If Len(Files(Iterator).Renamed) > 0 And Files(Iterator).Enabled = True And Files(Iterator).Renamed <> Files(Iterator).Name Then
                Try
                    ' Setting only the Archive attribute clears flags such as ReadOnly, so the
                    ' move or delete that follows is not refused because of them.
                    IO.File.SetAttributes(CurrentPath & "\" & Files(Iterator).Name, IO.FileAttributes.Archive)
                    ' Checks the disk at this point in the loop, so a file renamed earlier in the
                    ' same pass can become the target that a later file collides with.
                    If IO.File.Exists(CurrentPath & "\" & Files(Iterator).Renamed) Then
                        If DeleteAll = False Then
                            ' Yes deletes this source file and No leaves it where it is. Cancel
                            ' deletes it and then deletes every later colliding source without
                            ' asking. The file that already exists is never touched.
                            Answer = MessageBox.Show("The rename target [" & Files(Iterator).Renamed & "] already exists; delete queued file? (Cancel to delete all)", "Delete Duplicate", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                            If Answer = Windows.Forms.DialogResult.Yes Then
                                IO.File.Delete(CurrentPath & "\" & Files(Iterator).Name)
                            ElseIf Answer = Windows.Forms.DialogResult.Cancel Then
                                IO.File.Delete(CurrentPath & "\" & Files(Iterator).Name)
                                DeleteAll = True
                            End If
                        Else
                            IO.File.Delete(CurrentPath & "\" & Files(Iterator).Name)
                        End If
                    Else
                        IO.File.Move(CurrentPath & "\" & Files(Iterator).Name, CurrentPath & "\" & Files(Iterator).Renamed)
                    End If
                Catch ex As Exception
                    ' An error is reported for its own file only; the loop goes on to the
                    ' remaining files.
                    MessageBox.Show("There was an error renaming [" & Files(Iterator).Name & "] to [" & Files(Iterator).Renamed & "]: " & ex.Message)
                End Try
            End If
        Next
        ShowStatus("Patterns applied.")
    End Sub


    Private Sub butUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUpdate.Click
        If StoredPatterns.SelectedItem Is Nothing Then
            Return
        End If
        ' Changes the stored object itself, which is also the object the Hashtable holds, so there
        ' is nothing to put back into the table.
        CType(Expressions(StoredPatterns.SelectedItem), StoredExpression).Pattern = txbPattern.Text
        CType(Expressions(StoredPatterns.SelectedItem), StoredExpression).Replace = txbReplace.Text
        SaveExpressions()
        ShowStatus("Pattern updated.")
    End Sub

    Private Sub butAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAdd.Click
        ' InputBox returns an empty string when the user cancels, so cancelling shows the
        ' empty-name message.
        Dim InputExpression As String = InputBox("Enter a name for this expression:", "Save Expression")
        If InputExpression.Length > 0 Then
            Dim SavedExpression As New StoredExpression
            SavedExpression.DisplayName = InputExpression
            SavedExpression.Pattern = txbPattern.Text
            SavedExpression.Replace = txbReplace.Text
            ' Assigning through the indexer replaces any expression that already has this name.
            Expressions(SavedExpression.DisplayName) = SavedExpression
            SaveExpressions()
            PopulateExpressions()
            ShowStatus("Pattern added.")
        Else
            MessageBox.Show("You must supply a name for the expression.", "Empty Name", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub PopulateExpressions()
        StoredPatterns.Items.Clear()
        Dim CurrentExpression As StoredExpression
        For Each CurrentExpression In Expressions.Values
            StoredPatterns.Items.Add(CurrentExpression.DisplayName)
        Next
        ' Leaves nothing selected after the list is rebuilt.
        StoredPatterns.SelectedIndex = -1
    End Sub

    Private Sub StoredPatterns_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles StoredPatterns.MouseHover
        Dim TooltipText As String
        If StoredPatterns.SelectedItem Is Nothing Then
            Return
        End If
        ' Both lines are read from the selected expression, so the tooltip shows only once an item
        ' has been selected.
        TooltipText = "Pattern: " & CType(Expressions(StoredPatterns.SelectedItem), StoredExpression).Pattern & vbCrLf & "Replace: " & CType(Expressions(StoredPatterns.SelectedItem), StoredExpression).Replace
        ToolTip.SetToolTip(StoredPatterns, TooltipText)
    End Sub

    Private Sub butDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelete.Click
        If StoredPatterns.SelectedItem Is Nothing Then
            Return
        End If
        If MsgBox("Are you sure you want to delete [" & StoredPatterns.SelectedItem & "]?", MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
            ' The list is rebuilt before saving, so the removed name disappears from the screen
            ' and from the file together.
            Expressions.Remove(StoredPatterns.SelectedItem)
            PopulateExpressions()
            SaveExpressions()
            ShowStatus("Pattern deleted.")
        End If
    End Sub

    Private Sub MainForm_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Saves the expressions on every close, together with the form and list layout.
        SaveExpressions()
        SizeStorage.FormSave(Me)
        SizeStorage.ListviewSave(lsvPreview)
    End Sub

    Private Sub lsvPreview_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvPreview.ItemActivate
        Dim Index As Integer
        If Files(Index).Matches Is Nothing Then
            Exit Sub
        End If
        ' SubItems(3) is the Files index that PopulateFiles stored in the row.
        Index = lsvPreview.SelectedItems(0).SubItems(3).Text
        ' Only matched rows can be switched. Disabled rows are skipped by both ApplyChanges and
        ' DeleteFiles_Click.
        If Files(Index).Matches.Length > 0 Then
            If Files(Index).Enabled = True Then
                Files(Index).Enabled = False
                lsvPreview.SelectedItems(0).BackColor = Color.White
            Else
                Files(Index).Enabled = True
                lsvPreview.SelectedItems(0).BackColor = Color.Silver
            End If
        End If
        ' Deselecting the row lets its new background colour show instead of the selection
        ' highlight.
        lsvPreview.SelectedItems(0).Selected = False
    End Sub

    Private Sub lsvPreview_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsvPreview.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim SelectedItem As ListViewItem = lsvPreview.GetItemAt(e.X, e.Y)
            If SelectedItem Is Nothing Then
                Return
            End If
            ' The name is added to the pattern as plain text, so characters such as "." keep their
            ' regular-expression meaning.
            txbPattern.Text &= SelectedItem.Text
            ShowStatus("Filename copied into pattern.")
        End If
    End Sub

    Private Sub StoredPatterns_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles StoredPatterns.SelectedIndexChanged
        If StoredPatterns.SelectedIndex = -1 Then
            txbPattern.Text = ""
            txbReplace.Text = ""
        Else
            txbPattern.Text = CType(Expressions(StoredPatterns.SelectedItem), StoredExpression).Pattern
            txbReplace.Text = CType(Expressions(StoredPatterns.SelectedItem), StoredExpression).Replace
            ' Picking a stored expression previews it straight away against the files already
            ' loaded.
            ProcessFiles()
            PopulateFiles()
        End If
    End Sub

    Private Sub DeleteFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteFiles.Click
        ' TotalMatches comes from the last ProcessFiles call. It counts matched files whether or
        ' not they are still enabled.
        If MsgBox("Are you sure you want to delete [" & TotalMatches & "] file(s)?", MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
            For FileCounter = 0 To Files.Length - 1
                If Len(Files(FileCounter).Matches) > 0 And Files(FileCounter).Enabled Then
                    Try
                        IO.File.SetAttributes(CurrentPath & "\" & Files(FileCounter).Name, IO.FileAttributes.Archive)
                        IO.File.Delete(CurrentPath & "\" & Files(FileCounter).Name)
                    Catch ex As Exception
                        MessageBox.Show("There was an error deleting [" & Files(FileCounter).Name & "]: " & ex.Message)
                    End Try
                End If
            Next
            ' Reading the folder again removes the deleted names. It also clears every preview
            ' until the pattern is applied again.
            GetFiles()
            PopulateFiles()
            ShowStatus("Files deleted.")
        End If
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread, so each status change goes through BeginInvoke to run
    ''' ShowStatus on the UI thread.
    ''' </summary>
    Private Sub UpdateCheckStart()

        Dim UrlClient As New WebClient

        ' Checks only when LastUpdate is at least 7 days old. LastUpdate is set before the
        ' download, so a failed check still waits another week.
        If DateDiff(DateInterval.Day, My.Settings.LastUpdate, Date.Now) >= 7 Then
            Me.BeginInvoke(New ShowStatusDelegate(AddressOf ShowStatus), New Object() {"Checking for new version..."})
            My.Settings.LastUpdate = Date.Now
            Dim ContentBuffer As String
            Try
                ContentBuffer = UrlClient.DownloadString(UPDATEURL)
            Catch ex As Exception
                Me.BeginInvoke(New ShowStatusDelegate(AddressOf ShowStatus), New Object() {"Error fetching version from Google."})
                Return
            End Try
            Dim VersionMatch As Match = Regex.Match(ContentBuffer, "AssemblyVersion\(""([\d\.]+)""\)")
            If VersionMatch.Success Then
                Dim NewVersion As System.Version
                Try
                    NewVersion = New System.Version(VersionMatch.Groups(1).Captures.Item(0).Value)
                    ' A negative CompareTo result means the running version is older than the
                    ' downloaded one.
                    If My.Application.Info.Version.CompareTo(NewVersion) < 0 Then
                        Me.BeginInvoke(New ShowStatusDelegate(AddressOf ShowStatus), New Object() {"New version available!"})
                        If MessageBox.Show("A new version of NamEx is available.  Would you like to open its web site?", "Update Available", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                            Process.Start("http://updates.example/")
                        End If
                    Else
                        Me.BeginInvoke(New ShowStatusDelegate(AddressOf ShowStatus), New Object() {"Your NamEx is up-to-date."})
                    End If
                Catch ex As Exception
                    Me.BeginInvoke(New ShowStatusDelegate(AddressOf ShowStatus), New Object() {"Error parsing new version info."})
                    Return
                End Try
            Else
                Me.BeginInvoke(New ShowStatusDelegate(AddressOf ShowStatus), New Object() {"Could not find new version info."})
            End If
        End If
    End Sub


    Private Sub ShowStatus(ByVal Buffer As String)
        StatusMessage.Text = Buffer
    End Sub

    Private Sub AboutButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutButton.Click
        ' ShowDialog makes the About window modal, blocking input to this form until it closes.
        About.ShowDialog()
    End Sub

    Private Sub Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        If FolderBrowser.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The folder chosen in the dialog becomes the folder that ApplyChanges and
            ' DeleteFiles_Click act on.
            CurrentPath = FolderBrowser.SelectedPath
            GetFiles()
            PopulateFiles()
        End If
    End Sub

    Private Sub lblPattern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPattern.Click
        txbPattern.Clear()
    End Sub

    Private Sub lblReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblReplace.Click
        txbReplace.Clear()
    End Sub

    Private Sub butPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPreview.Click
        ProcessFiles()
        PopulateFiles()
    End Sub

    Private Sub butAssertions_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles butAssertions.MouseHover
        txbHint.Text = Hints.Assertions
        txbHint.Visible = True
    End Sub

    ''' <summary>
    ''' One handler hides the shared hint box for all five hint buttons, while each button's hover
    ''' handler puts in its own text.
    ''' </summary>
    Private Sub Hint_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAssertions.MouseLeave, butClasses.MouseLeave, butEscapes.MouseLeave, butQuantifiers.MouseLeave, butSubstitutions.MouseLeave
        txbHint.Visible = False
    End Sub

    Private Sub butClasses_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles butClasses.MouseHover
        txbHint.Text = Hints.CharacterClasses
        txbHint.Visible = True
    End Sub

    Private Sub butEscapes_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles butEscapes.MouseHover
        txbHint.Text = Hints.Escapes
        txbHint.Visible = True
    End Sub

    Private Sub butSubstitutions_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSubstitutions.MouseHover
        txbHint.Text = Hints.Substitutions
        txbHint.Visible = True
    End Sub

    Private Sub butQuantifiers_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles butQuantifiers.MouseHover
        txbHint.Text = Hints.Quantifiers
        txbHint.Visible = True
    End Sub

    Private Sub butApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butApply.Click
        ' After renaming, the folder is read again so the list shows the new names on disk.
        ApplyChanges()
        GetFiles()
        PopulateFiles()
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Columns are added before any rows, and expressions are loaded before the list box is
        ' filled from them.
        SetColumns()
        Hints.SetTooltips()
        LoadExpressions()
        PopulateExpressions()
        SizeStorage.FormLoad(Me)
        SizeStorage.ListviewLoad(lsvPreview)
        PopulateContextButton()
        ' When the shell verb starts the program, the folder path arrives as the command-line
        ' string and is opened right away.
        If Command() <> "" Then
            CurrentPath = Command()
            GetFiles()
            PopulateFiles()
        End If
        ' The update check runs off the UI thread, so the form opens without waiting for the
        ' download.
        ThreadPool.QueueUserWorkItem(AddressOf UpdateCheckStart)
    End Sub

    Private Sub butContext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butContext.Click
        SetContext()
    End Sub

    Private Sub RefreshButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshButton.Click
        GetFiles()
        PopulateFiles()
    End Sub
End Class
