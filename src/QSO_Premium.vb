Imports System.IO
Public Class QSO_Premium
    ''' <summary>
    ''' Set once in the Load handler and read by BtnAdd_Click, so the member label and the add gate
    ''' always agree while the form is open.
    ''' </summary>
    Dim premium As Boolean

    Private Sub QSO_Premium_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Location = New Point(0, 0)
        Dim key As String = ""
        ' Only CR+LF pairs are removed, so a key file that ends in a bare LF or in spaces keeps
        ' those characters, and the comparison below fails.
        If File.Exists("MyLog_key.txt") Then key = File.ReadAllText("MyLog_key.txt").Replace(vbCrLf, "")
        ' The same check as My Address: the key must be this computer's processor or motherboard id.
        premium = (QSO_Module.GetProcessorId() = key Or QSO_Module.GetMotherBoardID() = key)
        If premium Then
            LblMember.Text = "Premium Member"
            LblInfo.Text = "Gambar QSL sendiri disalin ke folder program sebagai h_ (horizontal) atau v_ (vertical)."
        Else
            LblMember.Text = "Basic Member"
            LblInfo.Text = "Menambah gambar QSL sendiri hanya untuk Premium Member." & vbNewLine & "Upgrade melalui tombol My Address."
        End If
    End Sub

    Private Sub BtnBrowse_Click(sender As Object, e As EventArgs) Handles BtnBrowse.Click
        OFD.FileName = ""
        OFD.Filter = "JPG Files (*.jpg)|*.jpg;*.jpeg"
        If OFD.ShowDialog() = DialogResult.OK Then TxtPicture.Text = OFD.FileName
    End Sub

    Private Sub BtnAdd_Click(sender As Object, e As EventArgs) Handles BtnAdd.Click
        If Not premium Then
            MsgBox("Fitur ini hanya untuk Premium Member." & vbNewLine & "Upgrade melalui tombol My Address.", MsgBoxStyle.Information, "Premium")
            Exit Sub
        End If
        If TxtPicture.Text = "" Then
            MsgBox("Pilih gambar JPG dahulu", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' For example, C:\pics\sunset.jpeg with Vertical checked becomes v_sunset.JPG. The
        ' extension is always written as .JPG, whatever the source used.
        Dim new_file As String = If(RbVertical.Checked, "v_", "h_") & Path.GetFileNameWithoutExtension(TxtPicture.Text) & ".JPG"
        ' Overwrite is True, so a second picture with the same base name and orientation silently
        ' replaces the earlier copy.
        File.Copy(TxtPicture.Text, Path.Combine(QSO_Module.directory, new_file), True)
        MsgBox(new_file & " sudah ditambahkan")
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub
End Class
