Imports Microsoft.Win32

Namespace Global.MiveVia.Libraries.Settings

    ''' <summary>
    ''' Remembers a window's position, size and state, and a list's column widths, per key and form
    ''' name in the current user's registry. Nothing saved yet keeps the designer's layout. All
    ''' overloads stand here, so that callers importing both Form and Listview can call them
    ''' unqualified.
    ''' </summary>
    Public Class Form

        Private Shared Function OpenKey(ByVal txKey As String, ByVal obForm As System.Windows.Forms.Form) As RegistryKey
            Return Registry.CurrentUser.CreateSubKey("Software\MiveVia\" & txKey & "\" & obForm.Name)
        End Function

        Public Shared Sub LoadSettings(ByVal txKey As String, ByVal obForm As System.Windows.Forms.Form)
            Dim ckKey As RegistryKey = OpenKey(txKey, obForm)
            If Not ckKey.GetValue("Width") Is Nothing Then
                obForm.WindowState = FormWindowState.Normal
                obForm.StartPosition = FormStartPosition.Manual
                obForm.SetBounds(ckKey.GetValue("Left"), ckKey.GetValue("Top"), ckKey.GetValue("Width"), ckKey.GetValue("Height"))
                obForm.WindowState = ckKey.GetValue("WindowState")
            End If
            ckKey.Close()
        End Sub

        Public Shared Sub SaveSettings(ByVal txKey As String, ByVal obForm As System.Windows.Forms.Form)
            Dim ckKey As RegistryKey = OpenKey(txKey, obForm)
            ' A minimized or maximized window keeps the bounds it had in its normal state.
            Dim obBounds As Rectangle = IIf(obForm.WindowState = FormWindowState.Normal, obForm.Bounds, obForm.RestoreBounds)
            ckKey.SetValue("Left", obBounds.Left)
            ckKey.SetValue("Top", obBounds.Top)
            ckKey.SetValue("Width", obBounds.Width)
            ckKey.SetValue("Height", obBounds.Height)
            ckKey.SetValue("WindowState", CInt(obForm.WindowState))
            ckKey.Close()
        End Sub

        Public Shared Sub LoadSettings(ByVal txKey As String, ByVal obForm As System.Windows.Forms.Form, ByVal obListView As System.Windows.Forms.ListView)
            Dim ckKey As RegistryKey = OpenKey(txKey, obForm)
            For Each obColumn As ColumnHeader In obListView.Columns
                obColumn.Width = ckKey.GetValue(obListView.Name & ".Column" & obColumn.Index, obColumn.Width)
            Next
            ckKey.Close()
        End Sub

        Public Shared Sub SaveSettings(ByVal txKey As String, ByVal obForm As System.Windows.Forms.Form, ByVal obListView As System.Windows.Forms.ListView)
            Dim ckKey As RegistryKey = OpenKey(txKey, obForm)
            For Each obColumn As ColumnHeader In obListView.Columns
                ckKey.SetValue(obListView.Name & ".Column" & obColumn.Index, obColumn.Width)
            Next
            ckKey.Close()
        End Sub

    End Class

    ''' <summary>
    ''' The list view settings; its overloads are those of Form.
    ''' </summary>
    Public Class Listview
        Inherits Form
    End Class

End Namespace
