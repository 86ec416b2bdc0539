Namespace My

    Partial Friend Class MyApplication

        'Start pertama: tanpa my_call.txt, stasiun diisi dulu di QSO_Settings
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            If Not IO.File.Exists("my_call.txt") Then QSO_Settings.ShowDialog()
            ' Checked again once the dialog closes: if the file still does not exist, cancelling
            ' Startup ends the application before its main form opens.
            If Not IO.File.Exists("my_call.txt") Then
                e.Cancel = True
                Exit Sub
            End If
            QSO_Module.load_settings()
        End Sub

    End Class

End Namespace
