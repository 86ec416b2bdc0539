Imports System.IO
Public Class QSO_FileMgmt
    ''' <summary>
    ''' Full path of the QSL folder, set on Load and used for listing, viewing and deleting.
    ''' </summary>
    Dim folder As String

    Private Sub QSO_FileMgmt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Location = New Point(0, 0)
        ' The folder sits under directory and is named from the active call and folder_qsl joined
        ' by an underscore.
        folder = Path.Combine(QSO_Module.directory, QSO_Module.my_call_act & "_" & QSO_Module.folder_qsl)
        LblFolder.Text = "Folder : " & QSO_Module.my_call_act & "_" & QSO_Module.folder_qsl
        LoadFiles()
    End Sub

    Private Sub LoadFiles()
        LstFiles.Items.Clear()
        ' With no folder yet, the list just stays empty.
        If Not IO.Directory.Exists(folder) Then Exit Sub
        ' Only .jpg files are listed, by bare name; the folder is joined back on when one is
        ' viewed or deleted.
        For Each filename As String In IO.Directory.GetFiles(folder, "*.jpg")
            LstFiles.Items.Add(Path.GetFileName(filename))
        Next
    End Sub

    Private Sub BtnView_Click(sender As Object, e As EventArgs) Handles BtnView.Click
        If LstFiles.SelectedItem Is Nothing Then Exit Sub
        QSO_Module.new_jpg_file = Path.Combine(folder, LstFiles.SelectedItem.ToString)
        ' The image is opened only to set PictHorizontal for QSO_SeeQSL, and it is disposed before
        ' the dialog shows, which releases the file.
        Using card As Image = Image.FromFile(QSO_Module.new_jpg_file)
            QSO_Module.PictHorizontal = card.Width > card.Height
        End Using
        QSO_SeeQSL.ShowDialog()
    End Sub

    Private Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles BtnDelete.Click
        If LstFiles.SelectedItem Is Nothing Then Exit Sub
        If MsgBox("Hapus file " & LstFiles.SelectedItem.ToString & " ?", MsgBoxStyle.YesNo, "Delete") = MsgBoxResult.Yes Then
            File.Delete(Path.Combine(folder, LstFiles.SelectedItem.ToString))
            LoadFiles()
        End If
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub
End Class
