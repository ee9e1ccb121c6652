Imports Microsoft.Win32

Public Class StartTests
    <Fact>
    Sub FolderOnCommandLineIsListedAtStart()
        Dim Folder = NewFolder("a.txt", "b.txt")
        ' The folder is read from the command line only at program start, so NamEx runs as its own
        ' process under mono with the folder as its argument.
        Dim Program = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NamEx.exe") & """ " & Folder) With {.UseShellExecute = False})
        Try
            Dim Title = "NamEx - " & Folder
            Dim Found = False
            ' Polls xwininfo's window tree up to 120 times, 250 ms apart, for a window whose
            ' quoted name is exactly the title.
            For Wait = 1 To 120
                Dim Windows = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                Found = Windows.StandardOutput.ReadToEnd().Contains("""" & Title & """")
                If Found Then Exit For
                Threading.Thread.Sleep(250)
            Next
            Assert.True(Found, "no window titled " & Title)
        Finally
            ' Ends the program whether or not the window appeared.
            Program.Kill()
        End Try
    End Sub

    <Fact>
    Sub AboutButtonOpensAbout()
        Using Main = OpenMainForm()
            Dim Seen = Answer("OK")
            Main.AboutButton.PerformClick()
            ' The single entry holds the About dialog's caption and label texts, which the form
            ' fills from the assembly's title and version.
            Assert.Contains("NamEx", Seen.Single())
            Assert.Contains("Version " & GetType(MainForm).Assembly.GetName().Version.ToString(), Seen.Single())
        End Using
    End Sub

    <Fact>
    Sub WindowSizeAndColumnWidthComeBack()
        ' Software\NamEx is cleared before and after, so no stored size from another run feeds the
        ' check.
        Registry.CurrentUser.DeleteSubKeyTree("Software\NamEx", False)
        Try
            Using First = OpenMainForm()
                First.Size = New Drawing.Size(700, 560)
                First.lsvPreview.Columns(1).Width = 150
                ' Closing stores the size and width under the user's registry key. The second form
                ' must load them back.
                First.Close()
            End Using
            Using Second = OpenMainForm()
                Assert.Equal(New Drawing.Size(700, 560), Second.Size)
                Assert.Equal(150, Second.lsvPreview.Columns(1).Width)
            End Using
        Finally
            Registry.CurrentUser.DeleteSubKeyTree("Software\NamEx", False)
        End Try
    End Sub
End Class
