Public Class QSO_SeeQSL

    Private Sub QSO_SeeQSL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Location = New Point(0, 0)
        Me.Height = 500
        Me.Width = 500

        ' The picture stretches to fill the window, so this sets the card's shape: 980x670
        ' landscape.
        If PictHorizontal Then
            Me.Height = 500 + 170
            Me.Width = 500 + 480
        Else
            Me.Height = 500 + 150
            Me.Width = 500
        End If

        ' Read from a copy in memory, so the card file is not held open after the window closes.
        PictQSL.Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(new_jpg_file)))

    End Sub

End Class
