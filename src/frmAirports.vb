' A Windows form lists the airports held by a shared clsTraffic object and lets the user search,
' add, edit, delete and export them. Each list row keeps its clsAirport in Tag, so the button
' handlers work on the underlying objects. After a change they call the Load handler again, which
' rebuilds the whole list from pobTraffic.Airports. Add and edit go through a frmAirport dialog,
' and keyboard shortcuts on the list reuse the button handlers.
Option Strict Off
Option Explicit On
Imports MiveVia.Dialogs
Imports System.IO
Public Class frmAirports

    ''' <summary>
    ''' Set once in the constructor and read by every handler through its Airports collection, so it
    ''' must not be Nothing by the time the form loads.
    ''' </summary>
    Dim pobTraffic As clsTraffic = Nothing

    Public Sub New(ByRef obTraffic As clsTraffic)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        pobTraffic = obTraffic
    End Sub

    Private Sub frmAirports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Progress is a percentage: with 200 airports, the 50th sets 50 / 200 * 100 = 25. If there
        ' are no airports the loop body never runs, so the division is never evaluated.
        Dim obProgress As New SimpleProgressDialog("Loading Airports in Memory to Table...", "Loading Airports to Table ...")
        Dim oAirport As clsAirport = Nothing
        Dim inAirportCount As Integer = 0
        ' Clearing first lets the reloads after add, edit and delete rebuild the list instead of
        ' appending duplicate rows.
        lvwAirports.Items.Clear()
        For Each oAirport In pobTraffic.Airports
            inAirportCount += 1
            obProgress.Progress = inAirportCount / pobTraffic.Airports.Count * 100
            With lvwAirports.Items.Add(oAirport.ICAOCode)
                .SubItems.Add(oAirport.AirportName)
                .SubItems.Add(oAirport.Latitude)
                .SubItems.Add(oAirport.Longitude)
                .SubItems.Add(oAirport.Elevation)
                ' Delete, edit and export read this Tag back to reach the airport object behind
                ' the row.
                .Tag = oAirport
            End With
        Next
        obProgress.Close()
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim i As Integer = 0
        For i = 0 To lvwAirports.Items.Count - 1
            ' Only the ICAO code column is searched, as a case-sensitive substring, and the first
            ' matching row wins. An empty search text matches row 0, because IndexOf of an empty
            ' string returns 0.
            If lvwAirports.Items(i).Text.IndexOf(TextBox1.Text) > -1 Then
                lvwAirports.SelectedItems.Clear()
                lvwAirports.Items(i).Focused = True
                lvwAirports.Items(i).Selected = True
                lvwAirports.Select()
                SendKeys.SendWait("{LEFT}")
                Exit For
            End If
        Next
    End Sub

    Private Sub TextBox1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Enter
        ' While the search box has focus, pressing Enter clicks the search button.
        Me.AcceptButton = cmdSearch
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim i As Integer = 0
        ' Airports are removed only from the collection, so SelectedItems does not change during
        ' the loop. The reload afterwards drops their rows.
        For i = 0 To lvwAirports.SelectedItems.Count - 1
            pobTraffic.Airports.Remove(CType(lvwAirports.SelectedItems(i).Tag, clsAirport))
        Next
        frmAirports_Load(sender, e)
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim obfrmAirport As New frmAirport
        obfrmAirport.ICAOFileText = pobTraffic.ICAOFileText
        If obfrmAirport.ShowDialog() = DialogResult.OK Then
            ' The new airport is added only when the dialog returns OK.
            pobTraffic.Airports.Add(obfrmAirport.Airport)
            frmAirports_Load(sender, e)
        End If
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        If lvwAirports.FocusedItem Is Nothing Then
            MsgBox("Please select first an Airport!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim obfrmAirport As New frmAirport
        obfrmAirport.ICAOFileText = pobTraffic.ICAOFileText
        ' After OK only the list is reloaded; nothing is written back to Airports here.
        obfrmAirport.Airport = CType(lvwAirports.FocusedItem.Tag, clsAirport)
        If obfrmAirport.ShowDialog() = DialogResult.OK Then
            frmAirports_Load(sender, e)
        End If
    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Me.SaveFileDialog1.FileName = System.IO.Path.Combine(Environment.GetFolderPath _
            (Environment.SpecialFolder.Personal), "Airports.txt")
        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
            Dim oItem As ListViewItem = Nothing
            ' Only the selected rows are written, one per line as ICAO code, latitude, longitude
            ' and elevation separated by commas. With nothing selected, the file is created empty.
            Dim oFile As New System.IO.StreamWriter(SaveFileDialog1.FileName)
            For Each oItem In lvwAirports.SelectedItems
                Dim oAirport As clsAirport = CType(oItem.Tag, clsAirport)
                oFile.WriteLine(oAirport.ICAOCode & "," & oAirport.Latitude & "," & oAirport.Longitude & "," & oAirport.Elevation.ToString)
            Next
            oFile.Close()
        End If
        ' Resets the current directory to the program's folder, which the save dialog may have
        ' changed. This also runs when the dialog is cancelled.
        ChDir(System.IO.Path.GetDirectoryName(Application.ExecutablePath))
    End Sub

    Private Sub lvwAirports_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAirports.DoubleClick
        If cmdEdit.Enabled = True Then cmdEdit_Click(sender, e)
    End Sub

    Private Sub lvwAirports_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAirports.SelectedIndexChanged

    End Sub
    Private Sub lvwAirports_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwAirports.KeyUp
        ' Ctrl+O edits, Ctrl+N adds, and Ctrl+D or Delete deletes. Each shortcut is ignored while
        ' its button is disabled.
        If e.Control = True And e.KeyCode = Keys.O Then
            If Me.cmdEdit.Enabled Then Me.cmdEdit_Click(sender, e)
        End If
        If e.Control = True And e.KeyCode = Keys.N Then
            If Me.cmdAdd.Enabled Then Me.cmdAdd_Click(sender, e)
        End If
        If (e.Control = True And e.KeyCode = Keys.D) Or e.KeyCode = Keys.Delete Then
            If Me.cmdDelete.Enabled Then Me.cmdDelete_Click(sender, e)
        End If
    End Sub
End Class
