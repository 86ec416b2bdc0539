''' <summary>
''' Checks a first start: the station folder is emptied, then the settings window is saved with a
''' lowercase call, and the call must come back uppercased with its log file, list columns and the
''' address written through the address window.
''' </summary>
Public Class StartTests
    Inherits UiTest

    <Fact>
    Public Sub FirstStartAsksForTheStationCreatesTheLogAndTheAddress()
        IO.Directory.SetCurrentDirectory(Ui.NewStation())
        ' Removes the files NewStation wrote, so the program finds no station at all.
        For Each f In IO.Directory.GetFiles(".") : File.Delete(f) : Next
        Ui.Listen()
        Ui.WhenShown(Of QSO_MyAddress)(Sub(f)
                                            f.RtbAlamat.Text = "Budi Santoso" & vbLf & "Jakarta"
                                            f.BtnSave.PerformClick()
                                        End Sub)
        Dim settings As New QSO_Settings
        settings.Show()
        settings.TxtCall.Text = "yc2xyz"
        settings.TxtEmail.Text = "yc2xyz@mail.example"
        settings.BtnSave.PerformClick()

        Assert.Equal("YC2XYZ", QSO_Module.my_call_act)
        Dim list = Ui.OpenList()
        Assert.True(File.Exists("YC2XYZ.QsoLog"))
        Assert.Equal(13, list.lvList.Columns.Count)
        Assert.StartsWith("Budi Santoso", File.ReadAllText("YC2XYZ_alamat.txt"))
        list.Close()
    End Sub
End Class
