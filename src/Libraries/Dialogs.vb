Namespace Global.MiveVia.Dialogs

    ''' <summary>
    ''' A small window that shows a message at once without blocking, while its caller keeps
    ''' working. It runs on a thread of its own, so that it repaints while the caller is busy.
    ''' Setting Text changes the message, not the caption; Close ends it.
    ''' </summary>
    Public Class SimpleMessageDialog
        Inherits System.Windows.Forms.Form

        Protected plblMessage As New Label
        Protected pprProgress As ProgressBar = Nothing
        Private pevShown As New Threading.ManualResetEvent(False)

        Public Sub New(ByVal txMessage As String, ByVal txCaption As String)
            Me.New(txMessage, txCaption, False)
        End Sub

        Protected Sub New(ByVal txMessage As String, ByVal txCaption As String, ByVal tfProgress As Boolean)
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
            If tfProgress Then
                plblMessage.Height = 20
                pprProgress = New ProgressBar
                pprProgress.SetBounds(12, 40, 296, 20)
                Controls.Add(pprProgress)
            End If

            Dim obThread As New Threading.Thread(Sub() Application.Run(Me))
            obThread.IsBackground = True
            obThread.Start()
            pevShown.WaitOne()
        End Sub

        Private Sub SimpleMessageDialog_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
            pevShown.Set()
        End Sub

        ''' <summary>
        ''' The message shown.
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
                Invoke(New MethodInvoker(Sub() plblMessage.Text = Value))
            End Set
        End Property

        Public Shadows Sub Close()
            Invoke(New MethodInvoker(AddressOf CloseDialog))
        End Sub

        ' Mono ignores Close while another window shown with ShowDialog is active; Dispose then
        ' ends the window, and with it Application.Run and the thread. Close comes first, as it
        ' leaves the keyboard with the window the caller works in.
        Private Sub CloseDialog()
            MyBase.Close()
            If Not IsDisposed Then Dispose()
        End Sub

    End Class

    ''' <summary>
    ''' The message window with a progress bar; Progress takes a percentage from 0 to 100.
    ''' </summary>
    Public Class SimpleProgressDialog
        Inherits SimpleMessageDialog

        Public Sub New(ByVal txMessage As String, ByVal txCaption As String)
            MyBase.New(txMessage, txCaption, True)
        End Sub

        Public Property Progress() As Double
            Get
                Return pprProgress.Value
            End Get
            Set(ByVal Value As Double)
                ' Only a new whole percentage is handed to the dialog's thread.
                If CInt(Value) <> pprProgress.Value Then Invoke(New MethodInvoker(Sub() pprProgress.Value = CInt(Value)))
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
