Namespace Global.MiveVia.Dialogs

    ''' <summary>
    ''' A small window that shows a message at once without blocking, while its caller keeps
    ''' working. Setting Text changes the message, not the caption; Close ends it.
    ''' </summary>
    Public Class SimpleMessageDialog
        Inherits System.Windows.Forms.Form

        Protected plblMessage As New Label

        Public Sub New(ByVal txMessage As String, ByVal txCaption As String)
            MyBase.New()
            MyBase.Text = txCaption
            FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            ControlBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(320, 80)
            plblMessage.SetBounds(12, 12, 296, 40)
            plblMessage.Text = txMessage
            Controls.Add(plblMessage)
            Show()
            Refresh()
        End Sub

        ''' <summary>
        ''' The message shown; repainted at once, since the caller does not return to the message
        ''' loop while it works.
        ''' </summary>
        Public Overrides Property Text() As String
            Get
                ' The base constructor reads and sets Text before the label exists.
                If plblMessage Is Nothing Then Return MyBase.Text
                Return plblMessage.Text
            End Get
            Set(ByVal Value As String)
                If plblMessage Is Nothing Then
                    MyBase.Text = Value
                    Return
                End If
                plblMessage.Text = Value
                Refresh()
            End Set
        End Property

    End Class

    ''' <summary>
    ''' The message window with a progress bar; Progress takes a percentage from 0 to 100.
    ''' </summary>
    Public Class SimpleProgressDialog
        Inherits SimpleMessageDialog

        Private pprProgress As New ProgressBar

        Public Sub New(ByVal txMessage As String, ByVal txCaption As String)
            MyBase.New(txMessage, txCaption)
            plblMessage.Height = 20
            pprProgress.SetBounds(12, 40, 296, 20)
            Controls.Add(pprProgress)
            Refresh()
        End Sub

        Public Property Progress() As Double
            Get
                Return pprProgress.Value
            End Get
            Set(ByVal Value As Double)
                pprProgress.Value = CInt(Value)
                pprProgress.Refresh()
            End Set
        End Property

    End Class

    ''' <summary>
    ''' The Info box: product name, version and a text, closed by OK.
    ''' </summary>
    Public Class frmInfo
        Inherits System.Windows.Forms.Form

        Friend WithEvents lblProduct As New Label
        Friend WithEvents lblInfo As New Label
        Friend WithEvents cmdOK As New Button

        Public Sub New(ByVal txProductName As String, ByVal txProductVersion As String, ByVal txText As String)
            MyBase.New()
            Text = "Info"
            FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(400, 220)
            lblProduct.SetBounds(12, 12, 376, 20)
            lblProduct.Font = New Font(Font, FontStyle.Bold)
            lblProduct.Text = txProductName & " " & txProductVersion
            lblInfo.SetBounds(12, 40, 376, 136)
            lblInfo.Text = txText
            cmdOK.SetBounds(300, 186, 88, 24)
            cmdOK.Text = "OK"
            cmdOK.DialogResult = DialogResult.OK
            AcceptButton = cmdOK
            CancelButton = cmdOK
            Controls.AddRange(New Control() {lblProduct, lblInfo, cmdOK})
        End Sub

    End Class

End Namespace
