Imports QsoLog.QSO_Module

''' <summary>
''' Runs the online stand-in (stubs/online/start.sh) for the online tests, from a fresh
''' stubs/received/, then stops it by its process id and puts /etc/hosts back as it was.
''' </summary>
Public Class StandIn
    Implements IDisposable

    ''' <summary>
    ''' Folder of the stub services, four levels above the test binaries; StandIn and the tests read
    ''' the received files and the tqsl program from it.
    ''' </summary>
    Public Shared ReadOnly Stubs As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs"))
    ''' <summary>
    ''' Snapshot of the hosts file taken before the services start, written back in Dispose whatever
    ''' changed it meanwhile.
    ''' </summary>
    Private ReadOnly hosts As String = File.ReadAllText("/etc/hosts")
    Private ReadOnly server As New Process

    Public Sub New()
        ' Deletes earlier deliveries so Received only sees what this run's tests sent.
        If IO.Directory.Exists(IO.Path.Combine(Stubs, "received")) Then IO.Directory.Delete(IO.Path.Combine(Stubs, "received"), True)
        Dim ready As New Threading.ManualResetEvent(False)
        server.StartInfo = New ProcessStartInfo("bash", IO.Path.Combine(Stubs, "online", "start.sh")) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        ' The ready line arrives on the output reader's thread, so a ManualResetEvent hands it to
        ' the constructor; BeginOutputReadLine must follow Start.
        AddHandler server.OutputDataReceived, Sub(sender, e) If e.Data = "Online stand-in ready" Then ready.Set()
        server.Start()
        server.BeginOutputReadLine()
        ' Waits at most three minutes; if the line never comes, the fixture throws and the Online
        ' tests fail instead of running without services.
        If Not ready.WaitOne(TimeSpan.FromMinutes(3)) Then Throw New Exception("The online stand-in did not start")
    End Sub

    ''' <summary>What one service of the stand-in has received, all its files together.</summary>
    Public Shared Function Received(ByVal service As String) As String
        Dim folder As String = IO.Path.Combine(Stubs, "received", service)
        If Not IO.Directory.Exists(folder) Then Return ""
        ' An absent folder gives an empty string, so Contains fails and DoesNotContain passes when
        ' a service got nothing; several files are joined by line feeds.
        Return String.Join(vbLf, IO.Directory.GetFiles(folder).Select(Function(f) File.ReadAllText(f)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
        server.WaitForExit()
        File.WriteAllText("/etc/hosts", hosts)
    End Sub
End Class

''' <summary>
''' xUnit builds one StandIn for all tests in the Online collection and disposes it after the last
''' of them.
''' </summary>
<CollectionDefinition("Online")>
Public Class OnlineCollection
    Implements ICollectionFixture(Of StandIn)
End Class

<Collection("Online")>
Public Class OnlineTests
    Inherits UiTest

    Private Shared ReadOnly Tqsl As String = IO.Path.Combine(StandIn.Stubs, "tqsl")

    Private Shared Sub SetKeys(Optional ByVal eqsl_password As String = "eqsl-pass")
        ' Ten lines in the order load_key reads them: the seventh is the eQSL password that the
        ' wrong-key case replaces, the ninth the tqsl path, and the last the location, which names
        ' the lotw folder checked below.
        File.WriteAllLines("MyLog_logbook.txt", {"YB1ABC", "HRD-1234", "yb1abc@mail.example", "club-pass", "CLUB-API-1", "YB1ABC", eqsl_password, "ABCD-1234-EFGH-5678", Tqsl, "Home"})
        load_key()
        ' Relative to the station folder NewStation made current, so signed files land in lotw
        ' under that folder.
        Environment.SetEnvironmentVariable("LOTW_STORE", IO.Path.GetFullPath("lotw"))
    End Sub

    <Fact>
    Public Sub LeavingTheCallsignLooksUpTheNameAndAddress()
        Ui.NewStation()
        konek_internet = True
        Dim data As New QSO_Data With {.State = FormState.adStateAddMode}
        data.Show()
        Assert.True(data.ChkInternet.Checked)
        data.TxtCallsign.Focus()
        data.TxtCallsign.Text = "YB0XYZ"
        data.TxtFreq.Focus()
        Assert.Equal("Sari Dewi", data.TxtOperator.Text)
        Assert.Contains("Jl. Sudirman 5", data.RtbAddress.Text)

        data.TxtCallsign.Focus()
        data.TxtCallsign.Text = "ZZ9ZZZ"
        data.TxtFreq.Focus()
        Assert.Equal("Tidak ada di QRZ.COM", data.TxtOperator.Text)
        data.Close()
    End Sub

    <Fact>
    Public Sub SaveUploadsToEachServiceAndTqslAndAWrongKeyStoresNothing()
        Ui.NewStation()
        SetKeys()
        konek_internet = True
        Ui.AddQso("DL1ABC", Date.UtcNow.AddMinutes(-3), "14.074", "FT8")
        For Each service In {"hrdlog", "clublog", "eqsl", "qrzlog"}
            Assert.Contains("DL1ABC", StandIn.Received(service))
        Next
        ' Single: the signed file for location Home is the only one written.
        Assert.Contains("DL1ABC", File.ReadAllText(IO.Directory.GetFiles(IO.Path.Combine("lotw", "Home")).Single()))

        ' With the wrong eQSL password only eQSL refuses the contact; the other services and the
        ' local log still get it.
        SetKeys("wrong-pass")
        Ui.AddQso("DL2XYZ", Date.UtcNow.AddMinutes(-2), "14.074", "FT8")
        Assert.DoesNotContain("DL2XYZ", StandIn.Received("eqsl"))
        Assert.Contains("DL2XYZ", StandIn.Received("hrdlog"))
        Assert.Equal(1, Ui.Rows("SELECT * FROM qso_ WHERE callsign = 'DL2XYZ'").Rows.Count)
    End Sub

    <Fact>
    Public Sub OnlineExportUploadsEachQsoAndHandsTheFinishedFileToTqsl()
        Ui.NewStation()
        SetKeys()
        Ui.FillLog(2, Date.UtcNow.AddMinutes(-5))
        Dim list = Ui.OpenList()
        list.ChkInternet.Checked = True
        list.BtnCreateADIF.PerformClick()
        Assert.Contains("sudah terbentuk", Ui.Messages.Last())
        Assert.Contains("K1AA", StandIn.Received("qrzlog"))
        Dim signed As String = IO.Directory.GetFiles(IO.Path.Combine("lotw", "Home")).Single()
        ' What tqsl signed must have the same text as the ADIF file the export wrote in the call's
        ' _ADIF folder.
        Assert.Equal(File.ReadAllText(IO.Directory.GetFiles(my_call_act & "_ADIF").Single()), File.ReadAllText(signed))
        list.ChkInternet.Checked = False
        list.Close()
    End Sub

    <Fact>
    Public Sub QslCardsAreMailedToTheQrzAddressWithTheCardAndTheCc()
        Using picture As New Bitmap(600, 400)
            Ui.NewStation()
            ' Saved after NewStation has made the new folder current, so the card picture sits
            ' with that station's files.
            picture.Save("h_card.JPG", Imaging.ImageFormat.Jpeg)
        End Using
        Ui.AddQso("W1AW", Date.UtcNow.AddMinutes(-3), "14.074", "FT8")
        Ui.AddQso("ZZ9ZZZ", Date.UtcNow.AddMinutes(-2), "14.074", "FT8")
        ' The mailbox and the Cc as the Email window stores them.
        File.WriteAllLines("MyLog_MailApps.txt", {"eqsl.yb1abc@mail.example", "app-password", "copy@mail.example"})
        load_settings()
        Dim list = Ui.OpenList()
        list.CboPicture.SelectedIndex = 0
        list.ChkKirimEmail.Checked = True
        list.BtnCreateQSL.PerformClick()
        ' Mail file names carry the recipient with @ written as _at_; exactly one went to W1AW's
        ' QRZ address.
        Dim mail As String = IO.Directory.GetFiles(IO.Path.Combine(StandIn.Stubs, "received", "smtp"), "*-w1aw_at_mail.example.eml").Single()
        Dim text As String = File.ReadAllText(mail)
        Assert.Contains("Cc: copy@mail.example", text)
        Assert.Contains("content-type: image/jpeg", text.ToLower())
        ' ZZ9ZZZ has no QRZ record, so no card is mailed for it.
        Assert.Empty(IO.Directory.GetFiles(IO.Path.Combine(StandIn.Stubs, "received", "smtp"), "*zz9zzz*"))

        ' With the mail server out of reach, the user is told the card was not sent.
        Dim hosts As String = File.ReadAllText("/etc/hosts")
        ' Dropping the mail server's entry from the hosts file makes it unreachable; Finally
        ' restores the file even if the click throws.
        File.WriteAllText("/etc/hosts", hosts.Replace(" smtp.gmail.com", ""))
        Try
            list.BtnCreateQSL.PerformClick()
        Finally
            File.WriteAllText("/etc/hosts", hosts)
        End Try
        Assert.Contains(Ui.Messages, Function(m) m.Contains("Failed sending E-mail"))
        list.Close()
    End Sub

    <Fact>
    Public Sub UpgradeWritesTheRequestAndMailsIt()
        Ui.NewStation()
        Dim list = Ui.OpenList()
        ' Clicking Upgrade as soon as the address window opens writes the request file and mails
        ' it.
        Ui.WhenShown(Of QSO_MyAddress)(Sub(f) f.BtnUpgrade.PerformClick())
        list.BtnAddress.PerformClick()
        Assert.True(File.Exists("YB1ABC_send_me.txt"))
        Assert.Single(IO.Directory.GetFiles(IO.Path.Combine(StandIn.Stubs, "received", "smtp"), "*-premium_at_logapp.example.eml"))
        list.Close()
    End Sub
End Class
