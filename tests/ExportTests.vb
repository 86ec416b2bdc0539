Imports System.Data.SQLite
Imports QsoLog.QSO_Module

Public Class ExportTests
    Inherits UiTest

    ''' <summary>
    ''' Its yyyyMMddHHmmss form is the date_qso value asserted below, and its time part 01:02:00
    ''' gives the TIME_ON 010200 in the ADIF record.
    ''' </summary>
    Private Shared ReadOnly QsoTime As New Date(2026, 12, 15, 1, 2, 0)

    ''' <summary>
    ''' The search runs from the start of QsoTime's day to the start of the next day, so the range
    ''' contains QsoTime.
    ''' </summary>
    Private Shared Function ListOf(ByVal count As Integer) As QSO_List
        Ui.NewStation()
        Ui.FillLog(count, QsoTime)
        Dim list = Ui.OpenList()
        list.DTP_Awal.Value = QsoTime.Date
        list.DTP_akhir.Value = QsoTime.Date.AddDays(1)
        list.btnSearch.PerformClick()
        Return list
    End Function

    Private Shared Function ExportAdif(ByVal list As QSO_List) As String
        list.BtnCreateADIF.PerformClick()
        ' Single() fails the test if the export folder holds no file or more than one, so the
        ' folder must hold no earlier export when the test starts.
        Return IO.Directory.GetFiles(my_call_act & "_ADIF").Single()
    End Function

    <Fact>
    Public Sub AdifExportWritesTheHeaderAndARecordAQsoWithTheFieldLengths()
        Dim list = ListOf(2)
        Dim adif As String = File.ReadAllText(ExportAdif(list))
        Assert.Contains("<EOH>", adif)
        ' Splitting on the marker gives one more piece than there are markers: two records give
        ' three pieces, so Length - 1 is 2.
        Assert.Equal(2, adif.Split({"<EOR>"}, StringSplitOptions.None).Length - 1)
        ' Each field is written as <NAME:length>value. K0AA has 4 characters, so it gives
        ' <CALL:4>; 14.074 has 6, so <FREQ:6>; an empty STX gives <STX:0>.
        Assert.Contains("<CALL:4>K0AA <QSO_DATE:8>20261215 <TIME_ON:6>010200 <BAND:3>20m <FREQ:6>14.074 <MODE:3>FT8 <RST_SENT:2>59 <RST_RCVD:2>57 <STX:0> <SRX:0> <STATION_CALLSIGN:6>YB1ABC", adif)
        Assert.Contains("sudah terbentuk", Ui.Messages.Last())
        list.Close()
    End Sub

    <Fact>
    Public Sub CsvExportWritesTheListWithTheHelperColumns()
        Dim list = ListOf(2)
        list.BtnCSV.PerformClick()
        Dim lines() As String = File.ReadAllLines(IO.Directory.GetFiles("CSV").Single())
        ' One header line plus one line for each of the two QSOs.
        Assert.Equal(3, lines.Length)
        Assert.StartsWith("""date_qso"",""callsign"",", lines(0))
        ' The header ends with a comma, so each line carries an empty last column.
        Assert.EndsWith("""Second_Diff"",""Normal_factor"",""Err_count"",", lines(0))
        Assert.StartsWith("""20261215010200"",""K0AA"",", lines(1))
        Assert.EndsWith("+N3/20""", lines(2))
        list.Close()
    End Sub

    <Fact>
    Public Sub ReportAndLabelsPreviewEveryPage()
        Dim list = ListOf(78)
        ' The handler closes each preview dialog as it opens, so PerformClick returns and the
        ' pages of the document can be counted.
        Ui.WhenShown(Of PrintPreviewDialog)(Sub(f) f.Close())
        list.BtnPrint.PerformClick()
        Assert.Equal(2, Ui.PrintPages(list.PrintPreviewDialog1.Document).Length)

        Ui.WhenShown(Of PrintPreviewDialog)(Sub(f) f.Close())
        list.BtnLabel.PerformClick()
        Assert.Equal(16, Ui.PrintPages(list.PrintPreviewDialog1.Document).Length)
        list.Close()
    End Sub

    <Fact>
    Public Sub EnvelopePreviewDrawsTheAddress()
        Ui.NewStation()
        Dim data As New QSO_Data With {.State = FormState.adStateAddMode}
        data.Show()
        data.RtbAddress.Text = "W1AW" & vbLf & "Hiram Maxim" & vbLf & "225 Main St"
        Ui.WhenShown(Of PrintPreviewDialog)(Sub(f) f.Close())
        data.BtnPrint.PerformClick()
        Dim page() = Ui.PrintPages(data.PrintPreviewDialog1.Document)
        Assert.Single(page)
        Dim card As Bitmap = New Bitmap(page(0).Image)
        Dim inked As Integer = 0
        ' Every second pixel in both directions is sampled, a quarter of the image. A sample
        ' darker than brightness 0.5 counts as ink, and more than 20 of them shows that some
        ' address text was drawn.
        For x = 0 To card.Width - 1 Step 2
            For y = 0 To card.Height - 1 Step 2
                If card.GetPixel(x, y).GetBrightness() < 0.5 Then inked += 1
            Next
        Next
        Assert.True(inked > 20)
        data.Close()
    End Sub

    <Fact>
    Public Sub QslCardsAreDrawnSavedAndTheFirstIsShown()
        ' The h_ prefix marks the saved picture as a horizontal card picture. Using disposes the
        ' bitmap as soon as the JPG is written.
        Using picture As New Bitmap(1200, 800)
            Ui.NewStation()
            picture.Save("h_card.JPG", Imaging.ImageFormat.Jpeg)
        End Using
        Ui.FillLog(2, QsoTime)
        Dim list = Ui.OpenList()
        list.DTP_Awal.Value = QsoTime.Date
        list.btnSearch.PerformClick()
        Assert.Equal({"h_card.JPG"}, list.CboPicture.Items.Cast(Of String))
        list.CboPicture.SelectedIndex = 0
        Assert.Equal(322, list.PictQSL.Width)

        Dim shown As String = ""
        Ui.WhenShown(Of QSO_SeeQSL)(Sub(f)
                                        shown = new_jpg_file
                                        f.Close()
                                    End Sub)
        list.BtnCreateQSL.PerformClick()
        Dim folder As String = my_call_act & "_" & list.TxtFolderQSL.Text
        ' Both sides are made into full paths, so a relative and an absolute name for the same
        ' file still compare equal.
        Assert.Equal(IO.Path.GetFullPath(shown), IO.Path.GetFullPath(IO.Directory.GetFiles(folder).Single()))
        Using card As Image = Image.FromFile(shown)
            ' The card keeps the 1200-pixel width of the source picture.
            Assert.Equal(1200, card.Width)
        End Using

        list.ChkRandom.Checked = True
        Assert.False(list.CboPicture.Enabled)
        Ui.WhenShown(Of QSO_SeeQSL)(Sub(f)
                                        shown = new_jpg_file
                                        f.Close()
                                    End Sub)
        ' shown is cleared after the handler is registered and before the click, so File.Exists
        ' proves that this click showed a new card.
        shown = ""
        list.BtnCreateQSL.PerformClick()
        Assert.True(File.Exists(shown))

        ' Without the address there is no card, and the user is told so.
        File.Delete(my_call_act & "_alamat.txt")
        list.BtnCreateQSL.PerformClick()
        Assert.Contains("gagal", Ui.Messages.Last())
        list.Close()
    End Sub

    <Fact>
    Public Sub BackupCopiesTheLogThroughTheShell()
        Dim stubs As String = StandIn.Stubs
        ' The ':' separator is the Unix PATH form. Putting the stubs folder first makes its
        ' programs run ahead of any with the same names later on PATH.
        Environment.SetEnvironmentVariable("PATH", stubs & ":" & Environment.GetEnvironmentVariable("PATH"))
        Dim list = ListOf(3)
        list.BtnCall.PerformClick()
        Assert.Contains("Backup Created Successfully!", Ui.Messages.Last())
        Dim backup As String = IO.Directory.GetFiles(my_call_act & "_Backup").Single()
        Using cn As New SQLiteConnection("Data Source=" & backup)
            cn.Open()
            ' SQLite's COUNT(*) comes back as a 64-bit value, so the expected value is 3L; an
            ' Integer 3 would not equal the boxed Long.
            Assert.Equal(3L, New SQLiteCommand("SELECT COUNT(*) FROM qso_" & my_call_act, cn).ExecuteScalar())
        End Using

        ' A file where the folder should be: no backup, and no success either.
        IO.Directory.Delete(my_call_act & "_Backup", True)
        File.WriteAllText(my_call_act & "_Backup", "")
        list.BtnCall.PerformClick()
        Assert.Contains("Backup Failed!", Ui.Messages.Last())
        list.Close()
    End Sub

    Private Shared Sub Import(ByVal list As QSO_List, ByVal file As String)
        ' The private source_file field is set through reflection, so no file dialog is needed. If
        ' the field name ever changes, GetField returns Nothing and SetValue throws.
        GetType(QSO_List).GetField("source_file", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(list, file)
        list.BtnImport.PerformClick()
    End Sub

    <Fact>
    Public Sub ExportedAdifImportsIntoAFreshLog()
        Dim list = ListOf(2)
        Dim adif As String = IO.Path.GetFullPath(ExportAdif(list))
        list.Close()

        list = ListOf(0)
        list.DTP_Awal.Value = QsoTime.Date
        list.DTP_akhir.Value = QsoTime.Date.AddDays(1)
        ' The current folder may have moved since the start (a file dialog moves it on Windows).
        Dim program As String = IO.Directory.GetCurrentDirectory()
        ' The import runs while the current folder is elsewhere, so it depends on the full path
        ' taken earlier; a relative name would no longer resolve.
        IO.Directory.SetCurrentDirectory(IO.Directory.CreateDirectory("elsewhere").FullName)
        Try
            Import(list, adif)
        Finally
            IO.Directory.SetCurrentDirectory(program)
        End Try
        Assert.Contains("(2 records added)", Ui.Messages.Last())
        Dim qso = Ui.Rows("SELECT * FROM qso_ ORDER BY date_qso").Rows
        Assert.Equal({"K0AA", "K1AA"}, qso.Cast(Of DataRow).Select(Function(r) r("callsign")))
        Assert.Equal("20261215010200", qso(0)("date_qso"))
        Assert.Equal("14.074", qso(0)("frequency"))
        Assert.Equal(TimeToUnix(QsoTime), qso(0)("unixdate"))
        Assert.Equal(2, list.lvList.Items.Count)

        ' Importing the same file a second time still leaves two rows, so records that are already
        ' in the log are not added again.
        Import(list, adif)
        Assert.Equal(2, Ui.Rows("SELECT * FROM qso_").Rows.Count)
        list.Close()
    End Sub

    <Fact>
    Public Sub ImportReadsRecordsOverSeveralLinesAndKeepsTheDateRange()
        Dim list = ListOf(0)
        ' The first record spreads over several lines. The second is dated outside the search
        ' range and is not among the stored rows. The third has CALL:10 on an 11-character call
        ' and FREQ:10, so only the first ten characters of each are read.
        File.WriteAllLines("other.adi", {"Other logger", "<EOH>",
            "<CALL:5>JA1XY", "<QSO_DATE:8>20261215 <TIME_ON:6>093000", "<BAND:3>40m", "<FREQ:5>7.074", "<MODE:3>FT8", "<RST_SENT:3>-10", "<EOR>",
            "<CALL:5>VK2AB", "<QSO_DATE:8>20261110", "<TIME_ON:4>0800", "<BAND:3>20m", "<FREQ:6>14.074", "<MODE:2>CW", "<EOR>",
            "<CALL:10>PA/W1AW/QRP <QSO_DATE:8>20261215 <TIME_ON:6>100000 <BAND:3>20m <FREQ:10>14.2001234 <MODE:3>SSB <EOR>"})
        list.DTP_Awal.Value = QsoTime.Date
        list.DTP_akhir.Value = QsoTime.Date.AddDays(1)
        Import(list, IO.Path.GetFullPath("other.adi"))
        Assert.Contains("2 QSO Imported", Ui.Messages(0))
        Dim qso = Ui.Rows("SELECT * FROM qso_ ORDER BY date_qso").Rows
        Assert.Equal({"JA1XY", "PA/W1AW/QR"}, qso.Cast(Of DataRow).Select(Function(r) r("callsign")))
        Assert.Equal("-10", qso(0)("rst"))
        Assert.Equal("20261215093000", qso(0)("date_qso"))
        ' The ten characters 14.2001234 are stored with three decimals, as 14.200.
        Assert.Equal("14.200", qso(1)("frequency"))
        list.Close()
    End Sub
End Class
