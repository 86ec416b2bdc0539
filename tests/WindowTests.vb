Imports QsoLog.QSO_Module

Public Class WindowTests
    Inherits UiTest

    <Fact>
    Public Sub SettingsSaveTheStationAndTheLogbookKeysAndTheListTurnsToItsLog()
        Ui.NewStation()
        Ui.FillLog(2, Date.UtcNow.AddMinutes(-5))
        Dim list = Ui.OpenList()
        ' Answered when the settings window opens from BtnSetting: it confirms the current call,
        ' then saves a portable call with a different home call and new logbook keys.
        Ui.WhenShown(Of QSO_Settings)(Sub(f)
                                          Assert.Equal("YB1ABC", f.TxtCall.Text)
                                          f.TxtCall.Text = "YC2XYZ/P"
                                          f.TxtName.Text = "Sari"
                                          f.TxtHomeCall.Text = "YB9OP"
                                          f.TxtEmail.Text = "yc2xyz@mail.example"
                                          f.TxtQrzApi.Text = "QRZ-KEY"
                                          f.TxtTqslLocation.Text = "Home"
                                          f.BtnSave.PerformClick()
                                      End Sub)
        list.BtnSetting.PerformClick()
        Assert.Equal("YC2XYZ/P", File.ReadAllText("my_call.txt"))
        ' my_call_act drops the /P suffix, while my_call.txt keeps the call as typed.
        Assert.Equal({"YC2XYZ", "Sari", "YB9OP"}, {my_call_act, my_name, home_call})
        Assert.Equal("yc2xyz@mail.example", File.ReadAllLines("YC2XYZ/P_email.txt")(0))
        ' The log file is named by my_call_act.
        Assert.True(File.Exists("YC2XYZ.QsoLog"))
        load_key()
        ' Saving the settings stores the QRZ key and TQSL location; hrdlog_code stays empty since
        ' nothing set it.
        Assert.Equal({"QRZ-KEY", "Home", ""}, {qrz_api, tqsl_location, hrdlog_code})
        ' The list switches to the new call's table, which is empty; the two filled QSOs belong to
        ' YB1ABC.
        Assert.Equal({"YC2XYZ/P", "0 record(s)"}, {list.BtnCall.Text, list.LblRecnum.Text})

        ' The add window is filled and saved by the shared SaveQso helper, then closed so btnAdd
        ' returns.
        Ui.WhenShown(Of QSO_Data)(Sub(f)
                                      Ui.SaveQso(f, "JA1XY", Date.UtcNow.AddMinutes(-1), "21.074", "FT8")
                                      f.Close()
                                  End Sub)
        list.btnAdd.PerformClick()
        Assert.Equal({"JA1XY"}, list.lvList.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))

        Ui.WhenShown(Of QSO_Settings)(Sub(f)
                                          f.TxtCall.Text = "YB1ABC"
                                          f.TxtHomeCall.Text = "YB1ABC"
                                          f.BtnSave.PerformClick()
                                      End Sub)
        list.BtnSetting.PerformClick()
        ' Back on YB1ABC, the list shows that call's two contacts again.
        Assert.Equal({"YB1ABC", "2 record(s)"}, {list.BtnCall.Text, list.LblRecnum.Text})
        list.Close()
    End Sub

    <Fact>
    Public Sub EmailWindowSavesTheSendingMailbox()
        Ui.NewStation()
        Dim list = Ui.OpenList()
        ' The Email window writes the mailbox, password and Cc as three lines, and sets emailCc at
        ' once.
        Ui.WhenShown(Of QSO_Email)(Sub(f)
                                       f.TxtEmail.Text = "eqsl.yb1abc@mail.example"
                                       f.TxtPassword.Text = "app-password"
                                       f.TxtCc.Text = "copy@mail.example"
                                       f.BtnSave.PerformClick()
                                   End Sub)
        list.BtnEmail.PerformClick()
        Assert.Equal({"eqsl.yb1abc@mail.example", "app-password", "copy@mail.example"}, File.ReadAllLines("MyLog_MailApps.txt"))
        Assert.Equal("copy@mail.example", emailCc)
        list.Close()
    End Sub

    <Theory>
    <InlineData(Nothing)>
    <InlineData("0123456789ABCDEF")>
    Public Sub PremiumStaysBasicWithoutTheComputersKey(ByVal key As String)
        Ui.NewStation()
        If key IsNot Nothing Then File.WriteAllText("MyLog_key.txt", key)
        Dim list = Ui.OpenList()
        Dim member As String = ""
        Ui.WhenShown(Of QSO_Premium)(Sub(f)
                                         member = f.LblMember.Text
                                         f.TxtPicture.Text = "/tmp/any.jpg"
                                         f.BtnAdd.PerformClick()
                                         f.Close()
                                     End Sub)
        ' Adding a picture is refused with a message naming Premium Member, and no h_ file is
        ' copied into the station folder.
        list.BtnSettings.PerformClick()
        Assert.Equal("Basic Member", member)
        Assert.Contains("Premium Member", Ui.Messages.Last())
        Assert.Empty(IO.Directory.GetFiles(".", "h_*"))
        list.Close()
    End Sub

    <Fact>
    Public Sub FileManagementViewsAndDeletesCards()
        Ui.NewStation()
        Dim list = Ui.OpenList()
        ' Card folder name is the active call joined to the folder text the list shows.
        Dim folder As String = my_call_act & "_" & list.TxtFolderQSL.Text
        IO.Directory.CreateDirectory(folder)
        Using card As New Bitmap(300, 200)
            card.Save(Path.Combine(folder, "W1AW-010200.jpg"), Imaging.ImageFormat.Jpeg)
        End Using
        Dim seen As Boolean = False
        Ui.WhenShown(Of QSO_SeeQSL)(Sub(f)
                                        ' The 300 by 200 card is wider than tall, so the viewer is
                                        ' expected to set PictHorizontal.
                                        seen = PictHorizontal
                                        f.Close()
                                    End Sub)
        Ui.WhenShown(Of QSO_FileMgmt)(Sub(f)
                                          Assert.Equal({"W1AW-010200.jpg"}, f.LstFiles.Items.Cast(Of String))
                                          f.LstFiles.SelectedIndex = 0
                                          f.BtnView.PerformClick()
                                          ' Deleting the viewed card, confirmed by Ui's OK answer,
                                          ' empties both the list box and the folder on disk.
                                          f.BtnDelete.PerformClick()
                                          Assert.Empty(f.LstFiles.Items)
                                          f.Close()
                                      End Sub)
        list.BtnFileMgmt.PerformClick()
        Assert.True(seen)
        Assert.Empty(IO.Directory.GetFiles(folder))
        list.Close()
    End Sub

    <Fact>
    Public Sub QslInstructionsOpen()
        Ui.NewStation()
        Dim list = Ui.OpenList()
        Dim text As String = ""
        Ui.WhenShown(Of QSO_PetunjukPrint)(Sub(f)
                                               text = f.RtbPetunjuk.Text
                                               f.Close()
                                           End Sub)
        list.BtnPetunjukQSL.PerformClick()
        ' The instructions mention the h_ prefix that card picture files carry.
        Assert.Contains("h_", text)
        list.Close()
    End Sub

    <Fact>
    Public Sub MyAddressSavesAndAsksForTheUpgradeEmail()
        Ui.NewStation()
        Dim list = Ui.OpenList()
        Ui.WhenShown(Of QSO_MyAddress)(Sub(f)
                                           ' Without the computer's key the address window shows
                                           ' Basic Member.
                                           Assert.Equal("Basic Member", f.LblPC_ID.Text)
                                           f.TxtEmail.Text = ""
                                           f.BtnUpgrade.PerformClick()
                                           ' An empty email stops the upgrade with a message
                                           ' before anything is sent; the address is then saved
                                           ' line by line.
                                           Assert.Contains("Kolom Email harus diisi", Ui.Messages.Last())
                                           f.RtbAlamat.Text = "Budi" & vbLf & "Bandung"
                                           f.BtnSave.PerformClick()
                                       End Sub)
        list.BtnAddress.PerformClick()
        ' The address text is written as typed, line feed included.
        Assert.StartsWith("Budi" & vbLf & "Bandung", File.ReadAllText("YB1ABC_alamat.txt"))
        list.Close()
    End Sub
End Class
