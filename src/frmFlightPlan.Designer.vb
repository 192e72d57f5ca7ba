<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFlightPlan
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboAircraft As System.Windows.Forms.ComboBox
    Friend WithEvents txtRegistration As System.Windows.Forms.TextBox
    Friend WithEvents txtPercent As System.Windows.Forms.TextBox
    Friend WithEvents cboRepeat As System.Windows.Forms.ComboBox
    Friend WithEvents cboIFRVFR As System.Windows.Forms.ComboBox
    Friend WithEvents lvwLegs As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdNewLeg As System.Windows.Forms.Button
    Friend WithEvents cmdEditLeg As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteLeg As System.Windows.Forms.Button
    Friend WithEvents cmdArrDep As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboAircraft = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtRegistration = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPercent = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboRepeat = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboIFRVFR = New System.Windows.Forms.ComboBox
        Me.lvwLegs = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.cmdNewLeg = New System.Windows.Forms.Button
        Me.cmdEditLeg = New System.Windows.Forms.Button
        Me.cmdDeleteLeg = New System.Windows.Forms.Button
        Me.cmdArrDep = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Aircraft:"
        '
        'cboAircraft
        '
        Me.cboAircraft.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAircraft.Location = New System.Drawing.Point(96, 5)
        Me.cboAircraft.Name = "cboAircraft"
        Me.cboAircraft.Size = New System.Drawing.Size(456, 21)
        Me.cboAircraft.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Registration:"
        '
        'txtRegistration
        '
        Me.txtRegistration.Location = New System.Drawing.Point(96, 32)
        Me.txtRegistration.Name = "txtRegistration"
        Me.txtRegistration.Size = New System.Drawing.Size(96, 20)
        Me.txtRegistration.TabIndex = 3
        Me.txtRegistration.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(216, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Traffic (%):"
        '
        'txtPercent
        '
        Me.txtPercent.Location = New System.Drawing.Point(296, 32)
        Me.txtPercent.Name = "txtPercent"
        Me.txtPercent.Size = New System.Drawing.Size(64, 20)
        Me.txtPercent.TabIndex = 5
        Me.txtPercent.Text = "100"
        Me.txtPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Repeat Period:"
        '
        'cboRepeat
        '
        Me.cboRepeat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRepeat.Location = New System.Drawing.Point(96, 56)
        Me.cboRepeat.Name = "cboRepeat"
        Me.cboRepeat.Size = New System.Drawing.Size(96, 21)
        Me.cboRepeat.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(216, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "IFR / VFR:"
        '
        'cboIFRVFR
        '
        Me.cboIFRVFR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIFRVFR.Location = New System.Drawing.Point(296, 56)
        Me.cboIFRVFR.Name = "cboIFRVFR"
        Me.cboIFRVFR.Size = New System.Drawing.Size(64, 21)
        Me.cboIFRVFR.TabIndex = 9
        '
        'lvwLegs
        '
        Me.lvwLegs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lvwLegs.FullRowSelect = True
        Me.lvwLegs.GridLines = True
        Me.lvwLegs.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwLegs.HideSelection = False
        Me.lvwLegs.Location = New System.Drawing.Point(8, 88)
        Me.lvwLegs.Name = "lvwLegs"
        Me.lvwLegs.Size = New System.Drawing.Size(544, 200)
        Me.lvwLegs.TabIndex = 10
        Me.lvwLegs.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Departure"
        Me.ColumnHeader1.Width = 112
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Arrival"
        Me.ColumnHeader2.Width = 112
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Destination"
        Me.ColumnHeader3.Width = 72
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Altitude"
        Me.ColumnHeader4.Width = 56
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Flight"
        Me.ColumnHeader5.Width = 48
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Call"
        Me.ColumnHeader6.Width = 140
        '
        'cmdNewLeg
        '
        Me.cmdNewLeg.Location = New System.Drawing.Point(560, 88)
        Me.cmdNewLeg.Name = "cmdNewLeg"
        Me.cmdNewLeg.Size = New System.Drawing.Size(104, 24)
        Me.cmdNewLeg.TabIndex = 11
        Me.cmdNewLeg.Text = "&New Leg"
        '
        'cmdEditLeg
        '
        Me.cmdEditLeg.Location = New System.Drawing.Point(560, 120)
        Me.cmdEditLeg.Name = "cmdEditLeg"
        Me.cmdEditLeg.Size = New System.Drawing.Size(104, 24)
        Me.cmdEditLeg.TabIndex = 12
        Me.cmdEditLeg.Text = "&Open Leg"
        '
        'cmdDeleteLeg
        '
        Me.cmdDeleteLeg.Location = New System.Drawing.Point(560, 152)
        Me.cmdDeleteLeg.Name = "cmdDeleteLeg"
        Me.cmdDeleteLeg.Size = New System.Drawing.Size(104, 24)
        Me.cmdDeleteLeg.TabIndex = 13
        Me.cmdDeleteLeg.Text = "&Delete Legs"
        '
        'cmdArrDep
        '
        Me.cmdArrDep.Location = New System.Drawing.Point(560, 200)
        Me.cmdArrDep.Name = "cmdArrDep"
        Me.cmdArrDep.Size = New System.Drawing.Size(104, 32)
        Me.cmdArrDep.TabIndex = 14
        Me.cmdArrDep.Text = "&Arrivals && Departures"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(480, 296)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(88, 24)
        Me.cmdSave.TabIndex = 15
        Me.cmdSave.Text = "&Save"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(576, 296)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(88, 24)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = "Cancel"
        '
        'frmFlightPlan
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(672, 328)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdCancel, Me.cmdSave, Me.cmdArrDep, Me.cmdDeleteLeg, Me.cmdEditLeg, Me.cmdNewLeg, Me.lvwLegs, Me.cboIFRVFR, Me.Label5, Me.cboRepeat, Me.Label4, Me.txtPercent, Me.Label3, Me.txtRegistration, Me.Label2, Me.cboAircraft, Me.Label1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFlightPlan"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Flight Plan"
        Me.ResumeLayout(False)

    End Sub

End Class
