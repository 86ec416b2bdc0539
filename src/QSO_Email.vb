Imports System.IO
Public Class QSO_Email

    Private Sub QSO_Email_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Location = New Point(0, 0)
        ' Lines are read in the order BtnSave writes them: address, password, then Cc.
        Dim mail() As String = QSO_Module.read_lines("MyLog_MailApps.txt", 3)
        TxtEmail.Text = mail(0)
        TxtPassword.Text = mail(1)
        TxtCc.Text = mail(2)
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        File.WriteAllLines("MyLog_MailApps.txt", {TxtEmail.Text, TxtPassword.Text, TxtCc.Text})
        ' emailCc is also updated in memory, so the new Cc applies without reading the file again.
        QSO_Module.emailCc = TxtCc.Text
        Me.Close()
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub
End Class
