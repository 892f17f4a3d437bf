''' <summary>
''' Dialog that leaves its answer in TextBoxEingabe: Ja and Nein write "ja" or "nein" there, Ok
''' keeps the typed text, and activation focuses the box.
''' </summary>
Public Class FrmMsg

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub

    Private Sub FrmMsg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        Me.Close()
    End Sub

    Private Sub ButtonJa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonJa.Click
        ' Set before closing, so the text box still holds the choice after the form closes.
        TextBoxEingabe.Text = "ja"
        Me.Close()
    End Sub

    Private Sub ButtonNein_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNein.Click
        TextBoxEingabe.Text = "nein"
        Me.Close()
    End Sub

    Private Sub FrmMsg_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Runs on every activation, so typing goes straight into the input box.
        TextBoxEingabe.Focus()
    End Sub

    Private Sub Panel3_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint

    End Sub
End Class
