Imports QsoLog.QSO_Module

Public Class OnlineTests
    Inherits UiTest

    Private Shared ReadOnly Tqsl As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "tqsl"))

    Private Shared Sub SetKeys()
        File.WriteAllLines("MyLog_logbook.txt", {"YB1ABC", "HRD-1234", "yb1abc@mail.example", "club-pass", "CLUB-API-1", "YB1ABC", "eqsl-pass", "ABCD-1234-EFGH-5678", Tqsl, "Home"})
        load_key()
    End Sub

    <Fact>
    Public Sub UploadsAreTriedOnlyOnlineAndWithTheirKeys()
        Ui.NewStation()
        SetKeys()
        konek_internet = False
        Assert.Equal({"", "", "", ""}, {Upload_hrdlog("<EOR>"), Upload_clublog("<EOR>"), Upload_eQSL("<EOR>"), Upload_QRZ("<EOR>")})
        konek_internet = True
        File.WriteAllLines("MyLog_logbook.txt", {"YB1ABC", "", "yb1abc@mail.example", "club-pass", "", "YB1ABC", "", ""})
        load_key()
        Assert.Equal({"", "", "", ""}, {Upload_hrdlog("<EOR>"), Upload_clublog("<EOR>"), Upload_eQSL("<EOR>"), Upload_QRZ("<EOR>")})
        konek_internet = False
    End Sub

    <Fact>
    Public Sub OnlineExportHandsTheFileToTqslAndGoesOnWhenTheServicesFail()
        Ui.NewStation()
        Dim lotw As String = IO.Path.GetFullPath("lotw")
        Environment.SetEnvironmentVariable("LOTW_STORE", lotw)
        Ui.FillLog(2, Date.UtcNow.AddMinutes(-5))
        Dim list = Ui.OpenList()
        SetKeys()
        list.ChkInternet.Checked = True
        list.BtnCreateADIF.PerformClick()
        Assert.Contains("sudah terbentuk", Ui.Messages.Last())
        Dim signed As String = IO.Directory.GetFiles(IO.Path.Combine(lotw, "Home")).Single()
        Assert.Equal(File.ReadAllText(IO.Directory.GetFiles(my_call_act & "_ADIF").Single()), File.ReadAllText(signed))
        list.ChkInternet.Checked = False
        list.Close()
    End Sub
End Class
