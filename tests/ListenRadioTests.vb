Imports System.Net.Sockets
Imports QsoLog.QSO_Module

Public Class ListenRadioTests
    Inherits UiTest

    Private Shared Sub Send(ByVal list As QSO_List, ByVal datagram As String, ByVal expected As Func(Of Boolean))
        Using sender As New UdpClient()
            Dim bytes() As Byte = Text.Encoding.ASCII.GetBytes(datagram)
            sender.Send(bytes, bytes.Length, "127.0.0.1", 12060)
        End Using
        Dim until As Date = Date.Now.AddSeconds(5)
        While Not expected() And Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' The ID is a new GUID on every call, so a replace or delete can only find the earlier contact
    ''' through its other fields, such as the timestamp. rxfreq and txfreq carry the same value.
    ''' </summary>
    Private Shared Function Contact(ByVal kind As String, ByVal time As Date, ByVal callsign As String, ByVal txfreq As String) As String
        ' A frequency of 1407400 is logged as 14.074 with band 20M, so the value is divided by
        ' 100000; 710000 gives 7.1.
        Return "<?xml version=""1.0"" encoding=""utf-8""?><" & kind & "><app>N1MM</app><timestamp>" & time.ToString("yyyy-MM-dd HH:mm:ss") &
               "</timestamp><mycall>YB1ABC</mycall><band>14</band><rxfreq>" & txfreq & "</rxfreq><txfreq>" & txfreq & "</txfreq><mode>USB</mode><call>" & callsign &
               "</call><snt>59</snt><sntnr>5</sntnr><rcv>57</rcv><rcvnr>7</rcvnr><gridsquare></gridsquare><ID>" & Guid.NewGuid().ToString("N") & "</ID></" & kind & ">"
    End Function

    Private Shared Function Adif(ByVal time As Date) As String
        ' The seconds of time_on are always 30, which the date_qso query near the end relies on.
        ' The frequency 14.075123 is stored as 14.075.
        Return "<call:4>K1JT <gridsquare:4>FN20 <mode:3>FT8 <rst_sent:3>-10 <rst_rcvd:3>-12 <qso_date:8>" & time.ToString("yyyyMMdd") & " <time_on:6>" & time.ToString("HHmm") &
               "30 <qso_date_off:8>" & time.ToString("yyyyMMdd") & " <time_off:6>" & time.ToString("HHmm") & "50 <band:3>20m <freq:9>14.075123 <station_callsign:6>YB1ABC <eor>"
    End Function

    <Fact>
    Public Sub ListeningLogsReplacesAndDeletesTheContactsItReceives()
        Ui.NewStation()
        Dim list = Ui.OpenList()
        ' The calls are sorted before joining, so the comparisons do not depend on the list's row
        ' order.
        Dim calls = Function() String.Join(" ", list.lvList.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).OrderBy(Function(c) c))
        Dim t As Date = Date.UtcNow.AddMinutes(-10)
        ' The receive thread sets the window's controls only through the window's thread.
        Control.CheckForIllegalCrossThreadCalls = True
        list.ChkListening.Checked = True

        Send(list, Contact("contactinfo", t, "W1AW", "1407400"), Function() calls() = "W1AW")
        Send(list, Contact("contactinfo", t.AddMinutes(1), "K1ABC", "710000"), Function() calls() = "K1ABC W1AW")
        Dim first = Ui.Rows("SELECT * FROM qso_ WHERE callsign = 'W1AW'").Rows(0)
        Assert.Equal({"14.074", "20M", "USB", "59", "57", "5", "7", "YB1ABC"}, {first("frequency"), first("band"), first("mode"), first("rst"), first("my_rst"), first("stx"), first("srx"), first("my_callsign")})

        ' The replace has the same timestamp as the W1AW contact and turns it into W1AX. The
        ' delete matches K1ABC's timestamp.
        Send(list, Contact("contactreplace", t, "W1AX", "1407400"), Function() calls() = "K1ABC W1AX")
        Send(list, Contact("contactdelete", t.AddMinutes(1), "K1ABC", "710000"), Function() calls() = "W1AX")
        Send(list, Adif(t), Function() calls() = "K1JT W1AX")
        Assert.Equal("K1JT W1AX", calls())
        Assert.Equal("14.075", Ui.Rows("SELECT frequency FROM qso_ WHERE callsign = 'K1JT'").Rows(0)(0))

        list.ChkListening.Checked = False
        ' Turning listening off and on again must still receive on the same port, as the next
        ' contact shows.
        list.ChkListening.Checked = True
        Send(list, Contact("contactinfo", t.AddMinutes(2), "JA1XY", "2107400"), Function() calls() = "JA1XY K1JT W1AX")
        Assert.Equal("JA1XY K1JT W1AX", calls())

        ' A contact that is not logged (its time can't be read) leaves nothing for the next one.
        Dim bad As String = Contact("contactinfo", t.AddMinutes(3), "OH2BAD", "1407400")
        ' Swapping the date part for a text form makes the timestamp unreadable. With expected
        ' always True, the wait loop never runs and Send returns at once.
        Send(list, bad.Replace(t.AddMinutes(3).ToString("yyyy-MM-dd"), "15 Dec 2026"), Function() True)
        ' An ADIF record without a call field is still logged. Four rows, not five, show that the
        ' bad contact before it added nothing.
        Send(list, Adif(t.AddMinutes(4)).Replace("<call:4>K1JT ", ""), Function() list.lvList.Items.Count = 4)
        ' The key is built as yyyyMMddHHmm followed by 30, because Adif fixes the seconds of
        ' time_on at 30.
        Assert.Equal("", Ui.Rows("SELECT callsign FROM qso_ WHERE date_qso = '" & t.AddMinutes(4).ToString("yyyyMMddHHmm") & "30'").Rows(0)(0))
        list.Close()
        Control.CheckForIllegalCrossThreadCalls = False
    End Sub

    <Fact>
    Public Sub RadioReadsFrequencyModeAndBandFromRigctld()
        Ui.NewStation()
        ' This host:port matches the -t 14532 port that rigctld is given below.
        File.WriteAllText("MyLog_rig.txt", "localhost:14532")
        Dim data As New QSO_Data With {.State = FormState.adStateAddMode}
        data.Show()
        ' Hamlib's rig model 1 is its dummy rig, so no radio is needed. UseShellExecute False
        ' starts the program directly, found through PATH.
        Using rig As Process = Process.Start(New ProcessStartInfo("rigctld", "-m 1 -t 14532") With {.UseShellExecute = False})
            Try
                Dim until As Date = Date.Now.AddSeconds(5)
                Dim control As TcpClient = Nothing
                While control Is Nothing
                    Try
                        control = New TcpClient("localhost", 14532)
                    Catch ex As SocketException When Date.Now < until
                        Threading.Thread.Sleep(100)
                    End Try
                End While
                Using writer As New StreamWriter(control.GetStream()) With {.AutoFlush = True, .NewLine = vbLf}
                    Dim reader As New StreamReader(control.GetStream())
                    ' F sets the frequency in Hz, and M sets the mode with passband 0 for the
                    ' default. Each command's reply line is read, so the next command is not sent
                    ' before the rig has answered.
                    writer.WriteLine("F 14074000") : reader.ReadLine()
                    writer.WriteLine("M USB 0") : reader.ReadLine()
                    data.BtnChkRadio.PerformClick()
                    ' 14074000 Hz is shown as 14.074, and that frequency gives band 20m.
                    Assert.Equal({"14.074", "USB", "20m"}, {data.TxtFreq.Text, data.CboMode.Text, data.TxtBand.Text})
                    Assert.NotEqual("", data.LblRig.Text)
                    ' A mode the Mode list lacks leaves the box empty, not at the mode before.
                    writer.WriteLine("M AM 0") : reader.ReadLine()
                    data.BtnChkRadio.PerformClick()
                    Assert.Equal("", data.CboMode.Text)
                End Using
            Finally
                ' In the Finally block, so rigctld is stopped and waited for even when an
                ' assertion throws.
                rig.Kill()
                rig.WaitForExit()
            End Try
        End Using
        data.BtnChkRadio.PerformClick()
        Assert.StartsWith("Radio tidak terhubung", data.LblRig.Text)
        ' With the rig gone, the check reports no connection and leaves the last frequency in the
        ' box.
        Assert.Equal("14.074", data.TxtFreq.Text)
        data.Close()
    End Sub
End Class
