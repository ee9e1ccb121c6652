<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the forms as a user would: opens MainForm, lets its events run, and answers the
''' dialogs that it opens.
''' </summary>
Module FormDriver
    ''' <summary>
    ''' Opens a MainForm with no update check due, so that no check runs behind the test.
    ''' </summary>
    Function OpenMainForm() As MainForm
        NamEx.My.MySettings.Default.LastUpdate = Date.Now
        Dim Main As New MainForm
        Main.Show()
        Application.DoEvents()
        Return Main
    End Function

    ''' <summary>
    ''' Answers the next dialog that opens: types Input into its text box, if given, and clicks the
    ''' button that says ButtonText. Seen holds the dialog's text for the test to read.
    ''' </summary>
    Function Answer(ByVal ButtonText As String, Optional ByVal Input As String = Nothing) As Text.StringBuilder
        Dim Seen As New Text.StringBuilder
        Dim Ticker As New Timer With {.Interval = 50}
        AddHandler Ticker.Tick,
            Sub()
                For Each Dialog As Form In Application.OpenForms
                    If Dialog.Modal AndAlso Dialog.Visible Then
                        Dim Button = Controls(Dialog).OfType(Of Button).FirstOrDefault(Function(B) B.Text.Replace("&", "") = ButtonText)
                        If Button IsNot Nothing Then
                            Ticker.Stop()
                            For Each Field In Controls(Dialog)
                                If Input IsNot Nothing AndAlso TypeOf Field Is TextBox Then Field.Text = Input
                                Seen.AppendLine(Field.Text)
                            Next
                            Button.PerformClick()
                            Return
                        End If
                    End If
                Next
            End Sub
        Ticker.Start()
        Return Seen
    End Function

    Private Function Controls(ByVal Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control).SelectMany(Function(C) {C}.Concat(Controls(C)))
    End Function

    ''' <summary>
    ''' A new empty folder holding the named files.
    ''' </summary>
    Function NewFolder(ByVal ParamArray Names() As String) As String
        Dim Folder = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(Folder)
        For Each Name In Names
            IO.File.WriteAllText(IO.Path.Combine(Folder, Name), Name)
        Next
        Return Folder
    End Function
End Module
