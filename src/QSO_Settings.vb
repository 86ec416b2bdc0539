Imports System.IO
Public Class QSO_Settings

    Private Sub QSO_Settings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Location = New Point(0, 0)
        If File.Exists("my_call.txt") Then TxtCall.Text = File.ReadAllText("my_call.txt").Trim()
        ' Indexes 0 and 1 are read at once, and below 0 and 0 to 9, so the code relies on
        ' read_lines returning at least as many entries as the count it is given.
        Dim operator_() As String = QSO_Module.read_lines("MyLog_operator.txt", 2)
        TxtName.Text = operator_(0)
        TxtHomeCall.Text = operator_(1)
        ' The e-mail file is named after the callsign read two lines above, so that read must come
        ' first.
        TxtEmail.Text = QSO_Module.read_lines(TxtCall.Text & "_email.txt", 1)(0)
        ' The ten values are matched by position, and BtnSave_Click writes them back in this same
        ' order; the two lists must change together.
        Dim key() As String = QSO_Module.read_lines("MyLog_logbook.txt", 10)
        TxtHrdlogCall.Text = key(0)
        TxtHrdlogCode.Text = key(1)
        TxtClublogEmail.Text = key(2)
        TxtClublogPass.Text = key(3)
        TxtClublogApi.Text = key(4)
        TxtEqslUser.Text = key(5)
        TxtEqslPass.Text = key(6)
        TxtQrzApi.Text = key(7)
        TxtTqslProgram.Text = key(8)
        TxtTqslLocation.Text = key(9)
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        ' A blank callsign stops the save before any file is written.
        If TxtCall.Text.Trim() = "" Then
            MsgBox("Call Sign harus diisi", MsgBoxStyle.Critical)
            Exit Sub
        End If
        File.WriteAllText("my_call.txt", TxtCall.Text.Trim())
        File.WriteAllLines("MyLog_operator.txt", {TxtName.Text, TxtHomeCall.Text})
        ' A callsign with "/" (YB2DEF/P) puts its email file in a folder of that name.
        IO.Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(TxtCall.Text.Trim() & "_email.txt")))
        File.WriteAllLines(TxtCall.Text.Trim() & "_email.txt", {TxtEmail.Text})
        File.WriteAllLines("MyLog_logbook.txt", {TxtHrdlogCall.Text, TxtHrdlogCode.Text, TxtClublogEmail.Text, TxtClublogPass.Text,
                           TxtClublogApi.Text, TxtEqslUser.Text, TxtEqslPass.Text, TxtQrzApi.Text, TxtTqslProgram.Text, TxtTqslLocation.Text})
        ' Runs only after all the files are written. If either call throws, Me.Close is never
        ' reached and the form stays open.
        QSO_Module.load_settings()
        QSO_Module.load_key()
        Me.Close()
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub
End Class
