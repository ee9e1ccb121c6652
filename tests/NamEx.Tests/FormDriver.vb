<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the forms as a user would: opens MainForm, lets its events run, and answers the
''' dialogs that it opens.
''' </summary>
Module FormDriver
    ''' <summary>
    ''' NamEx.regex, where MainForm keeps its stored patterns, beside the program.
    ''' </summary>
    ReadOnly Property ExpressionsFile As String
        Get
            Return IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MainForm).Assembly.Location), "NamEx.regex")
        End Get
    End Property

    ''' <summary>
    ''' Opens a MainForm whose last update check was DaysSinceUpdate days ago: with none due, no
    ''' check runs behind the test.
    ''' </summary>
    Function OpenMainForm(Optional ByVal DaysSinceUpdate As Integer = 0) As MainForm
        For Each Ticker In Tickers
            Ticker.Dispose()
        Next
        Tickers.Clear()
        NamEx.My.MySettings.Default.LastUpdate = Date.Now.AddDays(-DaysSinceUpdate)
        Dim Main As New MainForm
        Main.Show()
        Application.DoEvents()
        Return Main
    End Function

    ''' <summary>
    ''' Lists Folder in Main through the "..." button and its folder dialog.
    ''' </summary>
    Sub Browse(ByVal Main As MainForm, ByVal Folder As String)
        Main.FolderBrowser.SelectedPath = Folder
        Answer("OK")
        Main.BrowseButton.PerformClick()
    End Sub

    Private ReadOnly Tickers As New List(Of Timer)

    ''' <summary>
    ''' Answers the next Times dialogs that open: types Input into a text box, if given, and clicks
    ''' the button that says ButtonText. The list gets one line for each dialog answered: its
    ''' caption, the texts of its controls and its own text fields, where a message box keeps its
    ''' message.
    ''' </summary>
    Function Answer(ByVal ButtonText As String, Optional ByVal Input As String = Nothing, Optional ByVal Times As Integer = 1) As List(Of String)
        Dim Seen As New List(Of String)
        Dim Answered As New HashSet(Of Form)
        Dim Ticker As New Timer With {.Interval = 50}
        AddHandler Ticker.Tick,
            Sub()
                For Each Dialog As Form In Application.OpenForms.Cast(Of Form).ToList()
                    Dim Button = Controls(Dialog).OfType(Of Button).FirstOrDefault(Function(B) B.Text.Replace("&", "") = ButtonText)
                    If Dialog.Modal AndAlso Dialog.Visible AndAlso Button IsNot Nothing AndAlso Answered.Add(Dialog) Then
                        For Each Field In Controls(Dialog).OfType(Of TextBox)
                            If Input IsNot Nothing Then Field.Text = Input
                        Next
                        Dim Fields = Dialog.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Where(Function(F) F.FieldType Is GetType(String))
                        Seen.Add(String.Join(" | ", {Dialog.Text}.Concat(Controls(Dialog).Select(Function(C) C.Text)).Concat(Fields.Select(Function(F) CStr(F.GetValue(Dialog))))))
                        If Seen.Count = Times Then Ticker.Stop()
                        Button.PerformClick()
                        Return
                    End If
                Next
            End Sub
        Tickers.Add(Ticker)
        Ticker.Start()
        Return Seen
    End Function

    Private Function Controls(ByVal Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control).SelectMany(Function(C) {C}.Concat(Controls(C)))
    End Function

    ''' <summary>
    ''' Raises one of a control's events, such as OnMouseHover, as the mouse would.
    ''' </summary>
    Sub Raise(ByVal Target As Control, ByVal Handler As String, ByVal Args As EventArgs)
        Target.GetType().GetMethod(Handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Target, {Args})
    End Sub

    ''' <summary>
    ''' Activates (double-clicks) the row of the named file.
    ''' </summary>
    Sub Activate(ByVal Main As MainForm, ByVal Name As String)
        Rows(Main)(Name).Selected = True
        Raise(Main.lsvPreview, "OnItemActivate", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' A new folder holding the named files.
    ''' </summary>
    Function NewFolder(ByVal ParamArray Names() As String) As String
        Dim Folder = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(Folder)
        For Each Name In Names
            IO.File.WriteAllText(IO.Path.Combine(Folder, Name), Name)
        Next
        Return Folder
    End Function

    Function FilesIn(ByVal Folder As String) As String()
        Return IO.Directory.GetFiles(Folder).Select(Function(F) IO.Path.GetFileName(F)).OrderBy(Function(F) F, StringComparer.Ordinal).ToArray()
    End Function

    ''' <summary>
    ''' The rows of the preview list: name, matched text and preview, keyed by name.
    ''' </summary>
    Function Rows(ByVal Main As MainForm) As Dictionary(Of String, ListViewItem)
        Return Main.lsvPreview.Items.Cast(Of ListViewItem).ToDictionary(Function(R) R.Text)
    End Function
End Module
