''' <summary>
''' Form and list layouts are remembered between runs (MiveVia.Libraries.Settings).
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub LayoutSavedOnCloseComesBackInANewWindow()
        Dim obTraffic As clsTraffic = LoadTraffic("EDDF,N50 2.00,E8 34.00,364" & vbCrLf, "", "")
        Dim frm As New frmArrivalsDepartures(obTraffic, obTraffic.Airports(0))
        ' A random size makes it unlikely that a layout saved by an earlier run matches by chance.
        Dim inSize As Integer = New Random().Next(100, 200)
        frm.Show()
        frm.SetBounds(40, 50, 400 + inSize, 300 + inSize)
        frm.lvwArrDep.Columns(2).Width = inSize
        ' Closing saves the bounds and the column width, and the next window of the same form
        ' reads them back.
        frm.Close()

        frm = New frmArrivalsDepartures(obTraffic, obTraffic.Airports(0))
        frm.Show()
        Assert.Equal(New Rectangle(40, 50, 400 + inSize, 300 + inSize), frm.Bounds)
        Assert.Equal(inSize, frm.lvwArrDep.Columns(2).Width)
        frm.Close()
    End Sub

End Class
