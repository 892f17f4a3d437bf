''' <summary>
''' Feedback dialog that ende shows on exit unless sf.MeinungSendenNichtAnzeigen is set. The check
''' box sets that flag (parameter_speichern keeps it in the ini); Senden hands the text to the mail
''' program through ClassSFTool.MailSendenEasy.
''' </summary>
Public Class FrmMeinung

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub CheckBoxNichtAnzeigen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxNichtAnzeigen.CheckedChanged
        sf.MeinungSendenNichtAnzeigen = CheckBoxNichtAnzeigen.Checked
    End Sub

    Private Sub ButtonSenden_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSenden.Click
        ClassSFTool.MailSendenEasy(MeinungMailadresse, sf.ProgrammName & " " & sf.ProgrammVersion, TextBoxMeinung.Text)
        Me.Close()
    End Sub

End Class
