Imports Microsoft.Win32

''' <summary>
''' Keeps a form's position, size and state and a list view's column widths per user, under
''' HKEY_CURRENT_USER\Software\NamEx, from one run to the next.
''' </summary>
Module SizeStorage
    Const STORAGEKEY = "Software\NamEx\"

    Public Sub FormSave(ByVal Form As Form)
        Using FormKey As RegistryKey = Registry.CurrentUser.CreateSubKey(STORAGEKEY & Form.Name)
            ' A minimized or maximized window keeps the bounds it comes back to.
            Dim Bounds As Rectangle = Form.Bounds
            If Form.WindowState <> FormWindowState.Normal Then
                Bounds = Form.RestoreBounds
            End If
            FormKey.SetValue("Left", Bounds.Left)
            FormKey.SetValue("Top", Bounds.Top)
            FormKey.SetValue("Width", Bounds.Width)
            FormKey.SetValue("Height", Bounds.Height)
            ' A window closed minimized opens normal.
            FormKey.SetValue("State", CInt(If(Form.WindowState = FormWindowState.Maximized, FormWindowState.Maximized, FormWindowState.Normal)))
        End Using
    End Sub

    Public Sub FormLoad(ByVal Form As Form)
        Using FormKey As RegistryKey = Registry.CurrentUser.OpenSubKey(STORAGEKEY & Form.Name)
            ' On a first run the designer's layout stays.
            If FormKey Is Nothing Then
                Return
            End If
            Form.StartPosition = FormStartPosition.Manual
            Form.Bounds = New Rectangle(FormKey.GetValue("Left"), FormKey.GetValue("Top"), FormKey.GetValue("Width"), FormKey.GetValue("Height"))
            Form.WindowState = FormKey.GetValue("State")
        End Using
    End Sub

    Public Sub ListviewSave(ByVal List As ListView)
        Using ListKey As RegistryKey = Registry.CurrentUser.CreateSubKey(STORAGEKEY & List.Name)
            For Each Column As ColumnHeader In List.Columns
                ListKey.SetValue("Column" & Column.Index, Column.Width)
            Next
        End Using
    End Sub

    Public Sub ListviewLoad(ByVal List As ListView)
        Using ListKey As RegistryKey = Registry.CurrentUser.OpenSubKey(STORAGEKEY & List.Name)
            If ListKey Is Nothing Then
                Return
            End If
            For Each Column As ColumnHeader In List.Columns
                Column.Width = ListKey.GetValue("Column" & Column.Index, Column.Width)
            Next
        End Using
    End Sub
End Module
