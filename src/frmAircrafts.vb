''' <summary>
''' Lets the user view and maintain the aircraft list of the traffic object passed to the
''' constructor. The Load handler fills the list view with each aircraft's title and speed and keeps
''' the aircraft object in the row's Tag. The add, edit and delete handlers change that shared
''' collection, then call the Load handler again to rebuild every row. Adding and editing go through
''' a separate aircraft dialog. Selected rows can be exported as comma-separated lines, and keyboard
''' shortcuts reach the same button handlers when those buttons are enabled.
''' </summary>
Public Class frmAircrafts
  Inherits System.Windows.Forms.Form


  ''' <summary>
  ''' Held by reference, so every change made here is made to the caller's aircraft collection.
  ''' </summary>
  Private pobTraffic As clsTraffic = Nothing

  Public Sub New(ByRef obTraffic As clsTraffic)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call
    pobTraffic = obTraffic
  End Sub

#Region " Displaying "
  Private Sub frmAircrafts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim obProgress As New MiveVia.Dialogs.SimpleProgressDialog("Loading Aircrafts in Memory to Table...", "Loading Aircrafts to Table ...")
    Dim obAircraft As clsAircraft = Nothing
    Dim i As Int32 = 0
    lvwAircrafts.Items.Clear()
    For Each obAircraft In pobTraffic.Aircrafts
      i += 1
      ' Percentage of rows done; for example, the 3rd of 4 aircraft gives 3 / 4 * 100 = 75.
      obProgress.Progress = i / pobTraffic.Aircrafts.Count * 100
      ' Quotes are removed only from the displayed text; the stored Title and the export keep
      ' them.
      Dim obItem As ListViewItem = lvwAircrafts.Items.Add(obAircraft.Title.Replace("""", ""))
      obItem.SubItems.Add(obAircraft.Speed)
      obItem.Tag = obAircraft
    Next obAircraft
    obProgress.Close()
  End Sub
#Region " Buttons "
  Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
    Me.Close()
  End Sub

  Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
    Dim Index As Int32 = 0
    For Index = 0 To lvwAircrafts.SelectedItems.Count - 1
      ' Rows are matched to aircraft through the Tag reference; the list view keeps its rows until
      ' the reload below.
      pobTraffic.Aircrafts.Remove(CType(lvwAircrafts.SelectedItems(Index).Tag, clsAircraft))
    Next
    frmAircrafts_Load(sender, e)
  End Sub

  Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
    Dim obDialog As New MiveVia.FS2002.Traffic.frmAircraft(pobTraffic)
    Dim x As Int32 = 1
    If obDialog.ShowDialog = DialogResult.OK Then
      Dim Repeat As Boolean = True
      While Repeat
        Repeat = False
        ' Scans for the lowest unused "AC#n" ID starting at 1, rescanning after each increment;
        ' with AC#1 and AC#2 taken, x ends at 3.
        For i As Int32 = 0 To pobTraffic.Aircrafts.Count - 1
          If pobTraffic.Aircrafts(i).ID = "AC#" & x Then
            Repeat = True
            Exit For
          End If
        Next
        If Repeat Then x += 1
      End While
      obDialog.Aircraft.ID = "AC#" & x
      pobTraffic.Aircrafts.Add(obDialog.Aircraft)
      frmAircrafts_Load(sender, e)
    End If
  End Sub

  Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
    If lvwAircrafts.FocusedItem Is Nothing Then
      MsgBox("Please select first an Aircraft!", MsgBoxStyle.Exclamation)
      Exit Sub
    End If
    Dim obDialog As New MiveVia.FS2002.Traffic.frmAircraft(pobTraffic)
    ' The dialog gets the same object as the row, so its changes apply in place; OK only triggers
    ' the refresh.
    obDialog.Aircraft = CType(lvwAircrafts.FocusedItem.Tag, clsAircraft)
    If obDialog.ShowDialog() = DialogResult.OK Then
      frmAircrafts_Load(sender, e)
    End If
  End Sub

  ' Exports the aircrafts as CSV file
  Private Sub cmdExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExport.Click
    SaveFileDialog1.FileName = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "Aircrafts.txt")
    If SaveFileDialog1.ShowDialog = DialogResult.OK Then
      Dim obItem As ListViewItem = Nothing
      Dim objWriter As New System.IO.StreamWriter(SaveFileDialog1.FileName)
      ' Only the selected rows are written, one "ID,Speed,Title" line each.
      For Each obItem In lvwAircrafts.SelectedItems
        Dim obAircraft As clsAircraft = CType(obItem.Tag, clsAircraft)
        objWriter.WriteLine(obAircraft.ID & "," & obAircraft.Speed.ToString & "," & obAircraft.Title)
      Next
      objWriter.Close()
    End If
    ' Sets the current directory back to the program folder, since the save dialog can change it.
    ChDir(System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath))
  End Sub
#End Region
#Region " ListView handling "
  Private Sub lvwAircrafts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAircrafts.DoubleClick
    If cmdEdit.Enabled Then cmdEdit_Click(sender, e)
  End Sub
#End Region

  Private Sub lvwAircrafts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwAircrafts.SelectedIndexChanged

  End Sub

  Private Sub lvwAircrafts_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwAircrafts.KeyUp
        If e.Control = True And e.KeyCode = Keys.O Then
            If cmdEdit.Enabled Then cmdEdit_Click(sender, e)
        End If
        If e.Control = True And e.KeyCode = Keys.N Then
            If cmdAdd.Enabled Then cmdAdd_Click(sender, e)
        End If
        If e.Control = True And e.KeyCode = Keys.D Or e.KeyCode = Keys.Delete Then
            If cmdDelete.Enabled Then cmdDelete_Click(sender, e)
        End If
  End Sub
#End Region
End Class
