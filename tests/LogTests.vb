Imports QsoLog.QSO_Module

''' <summary>
''' Exercises the QSO entry and list windows end to end, each test on a fresh station folder from
''' Ui.NewStation. Message boxes are answered by Ui's timer, and their text is collected in
''' Ui.Messages. Saved contacts are read back through Ui.Rows, which adds the active call to the
''' table name. Handlers that a real focus change, key or click would fire are run by name with
''' Ui.Raise. Module state such as konek_internet is shared with the program, and NewStation resets
''' it.
''' </summary>
Public Class LogTests
    Inherits UiTest

    Private Shared ReadOnly QsoTime As New Date(2026, 12, 15, 1, 2, 0)

    <Fact>
    Public Sub AddChecksTheFieldsSetsTheBandWarnsOfADupeAndSavesOnEnter()
        Ui.NewStation()
        Dim data As New QSO_Data With {.State = FormState.adStateAddMode}
        data.Show()
        data.ChkAutoDate.Checked = False
        data.DTP_Tanggal.Value = QsoTime.AddMilliseconds(600)
        data.btnSave.PerformClick()
        Assert.Contains("Call Sign/Frekuensi/Mode harus diisi", Ui.Messages.Last())

        data.TxtCallsign.Text = "W1AW"
        data.TxtFreq.Text = "7.074"
        ' Run by name, as leaving the field would; the frequency 7.074 is expected to give the 40m
        ' band.
        Ui.Raise(data, "TxtFreq_LostFocus", EventArgs.Empty)
        Assert.Equal("40m", data.TxtBand.Text)
        Ui.Raise(data, "TxtBand_LostFocus", EventArgs.Empty)
        data.CboMode.Text = "FT8"
        ' Enter (character 13) in the own-RST field saves the contact without the Save button.
        Ui.Raise(data, "TxtMyRST_KeyPress", New KeyPressEventArgs(ChrW(13)))
        Assert.Equal(1, Ui.Rows("SELECT * FROM qso_ WHERE callsign = 'W1AW' AND band = '40m' AND unixdate = 1797296520").Rows.Count)

        ' Same callsign on the same band again: the dupe warning already comes when the frequency
        ' field is left, before any save.
        data.TxtCallsign.Text = "W1AW"
        Ui.Raise(data, "TxtFreq_LostFocus", EventArgs.Empty)
        Assert.Contains("Data Dupe", Ui.Messages.Last())
        data.btnSave.PerformClick()
        Assert.Contains("Duplikat Data", Ui.Messages.Last())
        ' The next contact saves: the one that failed is not tried again.
        data.TxtCallsign.Text = "K1ABC"
        data.btnSave.PerformClick()
        Assert.Equal(1, Ui.Rows("SELECT * FROM qso_ WHERE callsign = 'K1ABC'").Rows.Count)
        data.Close()
    End Sub

    <Fact>
    Public Sub LaterStartListsTheQsosSinceStartdate()
        Ui.NewStation()
        ' A contact a minute ago and one two days ago; only the first falls inside the list's
        ' opening date range.
        Ui.AddQso("W1AW", Date.UtcNow.AddMinutes(-1), "14.074", "FT8")
        Ui.AddQso("K1ABC", Date.Today.AddDays(-2), "7.074", "FT8")
        Dim list = Ui.OpenList()
        Assert.Equal({"W1AW"}, list.lvList.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
        list.Close()
    End Sub

    <Fact>
    Public Sub LeftClickEditsAndRightClickDeletes()
        Ui.NewStation()
        Dim t As Date = Date.UtcNow.AddMinutes(-1)
        Ui.AddQso("W1AW", t.AddMinutes(-1), "14.074", "FT8")
        Ui.AddQso("K1ABC", t, "14.074", "FT8")
        Ui.AddQso("JA1XY", t, "14.074", "FT8")
        Dim list = Ui.OpenList()
        ' The edit window opens modally from the click, and Ui's timer then runs this, changing
        ' the operator and moving the time 20 seconds back before saving.
        Ui.WhenShown(Of QSO_Data)(Sub(f)
                                      f.TxtOperator.Text = "Hiram"
                                      f.DTP_Tanggal.Value = f.DTP_Tanggal.Value.AddSeconds(-20)
                                      f.btnSave.PerformClick()
                                      f.Close()
                                  End Sub)
        ' Index 2 holds W1AW, the oldest contact, as the edited row shows, so the list runs newest
        ' first.
        list.lvList.Items(2).Selected = True
        Ui.Raise(list, "lvList_MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Dim edited = Ui.Rows("SELECT operator, date_qso, unixdate FROM qso_ WHERE callsign = 'W1AW'").Rows(0)
        Assert.Equal("Hiram", edited(0))
        ' Editing must keep the two time columns in step: date_qso, parsed as yyyyMMddHHmmss and
        ' passed to TimeToUnix, equals the stored unixdate.
        Assert.Equal(TimeToUnix(Date.ParseExact(edited(1), "yyyyMMddHHmmss", Nothing)), edited(2))

        ' Of two QSOs at the same second, only the one clicked goes.
        list.lvList.Items(0).Selected = True
        Dim deleted As String = list.lvList.Items(0).SubItems(1).Text
        ' A right click deletes the selected row; Ui.Answer is OK, so a Yes/No confirmation would
        ' be answered Yes.
        Ui.Raise(list, "lvList_MouseUp", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
        Assert.Contains("Record is deleted.", Ui.Messages.Last())
        Assert.Equal(2, list.lvList.Items.Count)
        Assert.DoesNotContain(deleted, list.lvList.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
        list.Close()
    End Sub

    <Fact>
    Public Sub SearchFiltersAndSortsTheList()
        Ui.NewStation()
        Ui.AddQso("W1AW", QsoTime, "14.074", "FT8")
        Ui.AddQso("K1ABC", QsoTime.AddMinutes(1), "7.150", "SSB")
        Ui.AddQso("W1XYZ", QsoTime.AddMinutes(2), "14.200", "SSB")
        Ui.AddQso("JA1AA", QsoTime.AddDays(-3), "14.010", "CW")
        Dim list = Ui.OpenList()
        Dim calls = Function() String.Join(" ", list.lvList.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
        list.DTP_Awal.Value = QsoTime.Date
        list.DTP_akhir.Value = QsoTime.Date.AddDays(1)
        list.TxtOperator.Text = ""

        ' The dates exclude JA1AA, three days earlier; the callsign part W1 then leaves W1AW and
        ' W1XYZ, counted in LblRecnum.
        list.TxtCallsign.Text = "W1"
        list.btnSearch.PerformClick()
        Assert.Equal("W1AW W1XYZ", calls())
        Assert.Equal("2 record(s)", list.LblRecnum.Text)

        list.CboMode.Text = "SSB"
        list.CboSortOrder.Text = "callsign"
        list.CboSort1Asc.Text = "DESC"
        list.btnSearch.PerformClick()
        Assert.Equal("W1XYZ K1ABC", calls())

        list.CboMode.Text = ""
        ' Frequency 14 matches 14.074, 14.200 and 14.010 but not 7.150, and the start date five
        ' days back lets JA1AA in again.
        list.CboFrekuensi.Text = "14"
        list.DTP_Awal.Value = QsoTime.Date.AddDays(-5)
        list.btnSearch.PerformClick()
        Assert.Equal("W1XYZ W1AW JA1AA", calls())
        list.Close()
    End Sub

    <Fact>
    Public Sub OnlineBoxAsksFirstAndTheDataWindowFindsNoInternetAndItsLookupsEndQuietly()
        Ui.NewStation()
        Dim list = Ui.OpenList()
        ' Cancel on the confirmation turns the box back off; a second try with OK keeps it on and
        ' sets konek_internet.
        Ui.Answer = DialogResult.Cancel
        list.ChkInternet.Checked = True
        Assert.False(list.ChkInternet.Checked)
        Ui.Answer = DialogResult.OK
        list.ChkInternet.Checked = True
        Assert.True(konek_internet)
        Assert.Contains("Akan mengaktifkan Online", Ui.Messages.Last())

        Dim data As New QSO_Data With {.State = FormState.adStateAddMode}
        data.Show()
        ' Showing the data window checks the connection, finds none in this test, and clears its
        ' box and konek_internet.
        Assert.Equal("Internet tidak tersedia", data.LblInternet.Text)
        Assert.False(data.ChkInternet.Checked)
        Assert.False(konek_internet)

        ' Online again, a QRZ session that can't be reached leaves the address empty.
        data.ChkInternet.Checked = True
        qrz_open = True
        data.TxtCallsign.Text = "W1AW"
        Ui.Raise(data, "TxtCallsign_LostFocus", EventArgs.Empty)
        qrz_open = False
        Assert.Equal("", data.RtbAddress.Text)
        data.Close()
        list.Close()
    End Sub

    <Fact>
    Public Sub ClocksShowUtcAndTheUtcButtonSetsTheDate()
        Ui.NewStation()
        Dim list = Ui.OpenList()
        Dim data As New QSO_Data With {.State = FormState.adStateAddMode}
        data.Show()
        data.ChkAutoDate.Checked = False
        data.DTP_Tanggal.Value = QsoTime
        data.BtnTanggal.PerformClick()
        Assert.InRange(data.DTP_Tanggal.Value, Date.UtcNow.AddSeconds(-5), Date.UtcNow.AddSeconds(5))
        Dim until As Date = Date.Now.AddSeconds(3)
        ' LblUTC is written by the list's timer, so the loop pumps messages for up to three
        ' seconds until it has text.
        While list.LblUTC.Text = "" And Date.Now < until
            Application.DoEvents()
        End While
        Assert.EndsWith("UTC ", list.LblUTC.Text)
        data.Close()
        list.Close()
    End Sub

    <Fact>
    Public Sub ClosingTheListStopsListening()
        Ui.NewStation()
        Dim list = Ui.OpenList()
        list.ChkListening.Checked = True
        Dim receiver As Threading.Thread = list.ThreadReceive
        list.Close()
        Assert.True(receiver.Join(3000))
        ' Opening a UdpClient on port 12060 throws while the port is still bound, so this passes
        ' only if closing the list released it.
        Using port As New Net.Sockets.UdpClient(12060)
        End Using
    End Sub
End Class
