' Runs a window for adding or editing one radio contact record in a SQLite table named qso_ plus
' the active callsign. The rows sit in a DataSet filled through a SQLiteDataAdapter whose command
' builder turns them back into INSERT or UPDATE statements on save. Focus changes drive data
' entry: leaving the callsign may run online name and address lookups, leaving the operator box
' reads frequency and mode from the rig, and leaving the frequency sets the band and runs a
' duplicate check. Saving builds one ADIF record and a temporary .adi file, passes them to the
' upload routines, then writes the DataSet back. A one-second timer keeps the clock current and,
' when enabled, the contact time too, and a print preview lays out the looked-up address on an
' envelope-sized page.
Imports System.Data.SQLite
Imports System.Globalization
Imports System.IO
Friend Class QSO_Data
    Dim cancel_convert As Boolean = False

    ''' <summary>
    ''' Filled in Load and written back in btnSave_Click. The SQLiteCommandBuilder attached to it
    ''' supplies the INSERT and UPDATE commands, so the select must keep returning whole rows of the
    ''' one table.
    ''' </summary>
    Dim daQSO As New SQLiteDataAdapter
    ''' <summary>
    ''' Holds a single table named QSO: every row of the log in add mode, and only the record being
    ''' edited in edit mode.
    ''' </summary>
    Dim dsQSO As New DataSet
    ''' <summary>
    ''' Result of the last CariCallsign query, read by Search_Dupe right after that call.
    ''' </summary>
    Dim adaData As Boolean
    Dim Radio_Ready As Boolean
    ''' <summary>
    ''' Set by the two online lookups: orari_ada when the first site yields a name, qrz_ada once a
    ''' QRZ session is available.
    ''' </summary>
    Dim orari_ada As Boolean
    Dim qrz_ada As Boolean
    Dim new_ada As Boolean
    Dim dxp_ada As Boolean
    ''' <summary>
    ''' Address parts cut from the QRZ reply in BtnAddress_Click and joined into RtbAddress for
    ''' printing.
    ''' </summary>
    Dim t_addr1 As String
    Dim t_addr2 As String
    Dim t_zip As String
    Dim t_country As String
    Dim PosLat1 As Double
    Dim PosLon1 As Double
    Dim PosLat2 As Double
    Dim PosLon2 As Double
    ''' <summary>
    ''' In edit mode the caller must set State, date_qso (14 digits, yyyyMMddHHmmss) and s_callsign
    ''' before the form loads, because Load uses them to select the record.
    ''' </summary>
    Public date_qso As String
    Public s_callsign As String
    Public State As FormState

    Private WithEvents m_PrintDocument As Printing.PrintDocument
    Dim m_NextPage As Integer

    'Koneksi database
    Dim cnQSO As SQLiteConnection
    ''' <summary>
    ''' Built by fill_adif_line and read by the upload calls that follow it in btnSave_Click, so it
    ''' describes the contact being saved.
    ''' </summary>
    Dim adif_line As String
    ''' <summary>
    ''' Must be set before fill_adif_line runs, because that method appends the record to this file.
    ''' The file is deleted after the uploads, and again on closing if it is still there.
    ''' </summary>
    Dim filename_lotw As String

    'Kirim ke radio
    Public ThreadReceive As Threading.Thread

    Private Sub QSO_Data_Load(sender As Object, e As EventArgs) Handles Me.Load

        DTP_Tanggal.CustomFormat = CustomFormat
        Radio_Ready = True

        Me.Location = New Point(0, 0)

        load_key()

        ListAvailablePrinters()

        LblInternet.Visible = False

        ' Setting Checked raises ChkInternet_CheckedChanged. Because the value comes from
        ' konek_internet, the prompt in that handler does not appear on load.
        ChkInternet.Checked = konek_internet

        'Tampilkan jam
        TimerUTC.Interval = 1000
        TimerUTC.Start()

        ' A failed probe unchecks the box, and through its change handler also clears
        ' konek_internet.
        If ChkInternet.Checked = True Then check_internet()

        'set UTC saat ini 
        DTP_Tanggal.Value = Now.ToUniversalTime

        LblMyCallsign.Text = my_call.ToUpper
        LblDatabase.Text = If(State = FormState.adStateAddMode, "Add Log", "Edit Log")
        LblQSO_id.Text = ""

        'Koneksi Sqlite
        cnQSO = New SQLiteConnection()
        ' With DropDownList the mode can only be one of the list items, whether it is set from the
        ' database or from the rig.
        CboMode.DropDownStyle = ComboBoxStyle.DropDownList

        ' Fill and Update open and close a closed connection by themselves, so the Finally blocks
        ' below can close it and later saves still work.
        Try
            With cnQSO
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = cnString
                .Open()
            End With
        Catch ex As SQLiteException
            MsgBox(ex.ToString)
        End Try

        If State = FormState.adStateAddMode Then ' ####################### Proses pada mode Add
            ChkAutoDate.Checked = True

            Try
                ' The whole table is loaded so that the schema and the command builder's commands
                ' are ready for the new row added on save.
                Dim str As String = "SELECT * FROM  qso_" & my_call_act
                daQSO.SelectCommand = New SQLiteCommand(str, cnQSO)
                Dim cb As New SQLiteCommandBuilder(daQSO)

                daQSO.Fill(dsQSO, "QSO")

            Catch ex As SQLiteException
                MsgBox(ex.ToString)
            Finally
                dsQSO.AcceptChanges()
                cnQSO.Close()
            End Try

        ElseIf State = FormState.adStateEditMode Then
            ' Unchecking also clears konek_internet through the change handler, so editing turns
            ' the online lookups off. btnSave_Click later sets the box back from that flag.
            ChkInternet.Checked = False
            Dim sstr As String = "SELECT * FROM  qso_" & my_call_act & _
            " WHERE date_qso  = @date_qso" & _
            " AND callsign = @callsign"

            ' The parameters select the record by its stored time string and callsign. The Rows(0)
            ' reads below expect this query to return a row.
            daQSO.SelectCommand = New SQLiteCommand(sstr, cnQSO)
            daQSO.SelectCommand.Parameters.AddWithValue("@date_qso", date_qso)
            daQSO.SelectCommand.Parameters.AddWithValue("@callsign", s_callsign)
            Dim cb As New SQLiteCommandBuilder(daQSO)
            daQSO.Fill(dsQSO, "QSO")

            Dim dt As DataTable = dsQSO.Tables("QSO")
            Try
                ' Parsed with the same 14-digit pattern that btnSave_Click writes, so the picker
                ' shows the stored time.
                Dim dTime As DateTime = DateTime.ParseExact(date_qso, "yyyyMMddHHmmss", CultureInfo.InvariantCulture)
                DTP_Tanggal.Value = dTime
                ' A DBNull cannot become text, so each NULL column falls back to an empty string.
                TxtCallsign.Text = If(IsDBNull(dt.Rows(0).Item("callsign")), "", dt.Rows(0).Item("callsign"))
                TxtOperator.Text = IIf(IsDBNull(dt.Rows(0).Item("operator")), "", dt.Rows(0).Item("operator"))
                TxtBand.Text = IIf(IsDBNull(dt.Rows(0).Item("band")), "", dt.Rows(0).Item("band"))
                TxtFreq.Text = IIf(IsDBNull(dt.Rows(0).Item("frequency")), "", dt.Rows(0).Item("frequency"))
                CboMode.Text = IIf(IsDBNull(dt.Rows(0).Item("mode")), "", dt.Rows(0).Item("mode"))
                TxtRST.Text = IIf(IsDBNull(dt.Rows(0).Item("rst")), "", dt.Rows(0).Item("rst"))
                TxtStx.Text = IIf(IsDBNull(dt.Rows(0).Item("stx")), "", dt.Rows(0).Item("stx"))
                TxtSrx.Text = IIf(IsDBNull(dt.Rows(0).Item("srx")), "", dt.Rows(0).Item("srx"))
                ' The stored station callsign replaces the one shown from my_call, and saving
                ' writes this label back unchanged.
                LblMyCallsign.Text = IIf(IsDBNull(dt.Rows(0).Item("my_callsign")), "", dt.Rows(0).Item("my_callsign"))
                TxtMyRST.Text = IIf(IsDBNull(dt.Rows(0).Item("my_rst")), "", dt.Rows(0).Item("my_rst"))
                ' The picker's ValueChanged handler has already filled LblUnix from the parsed
                ' time. The stored value overwrites it.
                LblUnix.Text = dt.Rows(0).Item("unixdate").ToString
                TxtCallsign.Select()
            Catch ex As SQLiteException
                MsgBox(ex.ToString)
            Finally
                dsQSO.AcceptChanges()
                cnQSO.Close()
            End Try
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Puts the form values into a row (a new row in add mode, the loaded row in edit mode), builds
    ''' the ADIF record and file, runs the uploads and deletes the file. Only after all of that does
    ''' it write the table back through daQSO.Update.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        Dim dt As DataTable = dsQSO.Tables("QSO")

        ' An empty required field stops the save before anything is changed or uploaded.
        If TxtCallsign.Text = "" Or TxtFreq.Text = "" Or CboMode.Text = "" Then
            MsgBox("Call Sign/Frekuensi/Mode harus diisi", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Try
            If State = FormState.adStateAddMode Then 'Insert data pada mode tambah
                Dim dtRow As DataRow
                dtRow = dt.NewRow()
                ' The key is the picker value as 14 digits, the layout that Load parses and that
                ' Search_Dupe matches by prefix.
                dtRow.Item("date_qso") = Format(DTP_Tanggal.Value, "yyyyMMddHHmmss")
                dtRow.Item("callsign") = IIf(TxtCallsign.Text = "", "", TxtCallsign.Text)
                dtRow.Item("operator") = IIf(TxtOperator.Text = "", "", TxtOperator.Text)
                dtRow.Item("band") = IIf(TxtBand.Text = "", "", TxtBand.Text)
                dtRow.Item("frequency") = IIf(TxtFreq.Text = "", "", TxtFreq.Text)
                dtRow.Item("mode") = IIf(CboMode.Text = "", "", CboMode.Text)
                dtRow.Item("rst") = IIf(TxtRST.Text = "", "", TxtRST.Text)
                dtRow.Item("stx") = IIf(TxtStx.Text = "", "", TxtStx.Text)
                dtRow.Item("srx") = IIf(TxtSrx.Text = "", "", TxtSrx.Text)
                dtRow.Item("my_callsign") = IIf(LblMyCallsign.Text = "", "", LblMyCallsign.Text)
                dtRow.Item("my_rst") = IIf(TxtMyRST.Text = "", "", TxtMyRST.Text)
                dtRow.Item("home_call") = IIf(home_call = "", my_call_act, home_call)
                dtRow.Item("unixdate") = TimeToUnix(DTP_Tanggal.Value)

                ' The '/' in the callsign becomes '_' because it cannot appear in a file name. The
                ' timestamp to the second makes the names differ between saves made in different
                ' seconds.
                filename_lotw = my_call_act & "-" & TxtCallsign.Text.Replace("/", "_") & "-" & Format(Now, "yyyyMMdd_HHmmss") & ".adi"

                ' Adding the row only marks it as Added in the DataSet. Nothing reaches the
                ' database until daQSO.Update.
                dt.Rows.Add(dtRow)

                ' Must run after filename_lotw is set, since it writes to that file, and before
                ' the uploads, which read adif_line.
                fill_adif_line()
                Upload_hrdlog(adif_line)
                Upload_clublog(adif_line)
                Upload_eQSL(adif_line)
                Upload_lotw(filename_lotw)
                Upload_QRZ(adif_line)

                ' The empty Catch ignores a failed delete. FormClosing tries again to remove the
                ' file.
                Try
                    My.Computer.FileSystem.DeleteFile(filename_lotw)
                Catch ex As Exception

                End Try
            Else

                With dt
                    ' The command builder's UPDATE finds the record by the row's original values
                    ' from Load, so the date and callsign may change here.
                    .Rows(0).Item("date_qso") = Format(DTP_Tanggal.Value, "yyyyMMddHHmmss")
                    .Rows(0).Item("callsign") = TxtCallsign.Text
                    .Rows(0).Item("operator") = IIf(TxtOperator.Text = "", "", TxtOperator.Text)
                    .Rows(0).Item("band") = IIf(TxtBand.Text = "", "", TxtBand.Text)
                    .Rows(0).Item("frequency") = IIf(TxtFreq.Text = "", "", TxtFreq.Text)
                    .Rows(0).Item("mode") = IIf(CboMode.Text = "", "", CboMode.Text)
                    .Rows(0).Item("rst") = IIf(TxtRST.Text = "", "", TxtRST.Text)
                    .Rows(0).Item("stx") = IIf(TxtStx.Text = "", "", TxtStx.Text)
                    .Rows(0).Item("srx") = IIf(TxtSrx.Text = "", "", TxtSrx.Text)
                    .Rows(0).Item("my_callsign") = LblMyCallsign.Text
                    .Rows(0).Item("my_rst") = IIf(TxtMyRST.Text = "", "", TxtMyRST.Text)
                    .Rows(0).Item("home_call") = IIf(home_call = "", my_call_act, home_call)
                    .Rows(0).Item("unixdate") = TimeToUnix(DTP_Tanggal.Value)

                    filename_lotw = my_call_act & "-" & TxtCallsign.Text.Replace("/", "_") & "-" & Format(Now, "yyyyMMdd_HHmmss") & ".adi"

                    fill_adif_line()
                    Upload_hrdlog(adif_line)
                    Upload_clublog(adif_line)
                    Upload_eQSL(adif_line)
                    Upload_lotw(filename_lotw)
                    Upload_QRZ(adif_line)

                    Try
                        My.Computer.FileSystem.DeleteFile(filename_lotw)
                    Catch ex As Exception

                    End Try

                End With

            End If

            Try
                ' Sends an INSERT for an added row or an UPDATE for a changed one. Any
                ' SQLiteException here is shown to the user as a duplicate of the contact time.
                daQSO.Update(dsQSO, "QSO")
                LblPesan.Text = TxtCallsign.Text & " successfully saved (" & IIf(State = FormState.adStateAddMode, "New Log", "Log Edited") & ")"
                ' After a new contact only the callsign and operator are cleared, so band,
                ' frequency, mode and reports carry over to the next entry.
                If State = FormState.adStateAddMode Then
                    TxtCallsign.Text = ""
                    TxtOperator.Text = ""
                End If
                TxtCallsign.Select()
            Catch ex As SQLiteException
                ' The row that failed is dropped, so the next save does not try it again.
                dsQSO.RejectChanges()
                MsgBox("Duplikat Data : " & Format(DTP_Tanggal.Value, "dd-MM-yyyy HH:mm:ss"))
            End Try

        Catch ex As SQLiteException
            MsgBox(ex.ToString)
        End Try

        ' Restores the checkbox from konek_internet, which may have been cleared in edit mode.
        ChkInternet.Checked = konek_internet

    End Sub

    ''' <summary>
    ''' Builds one ADIF record in which each field is written as &lt;NAME:n&gt;value, with n the
    ''' value's character count. A five-character callsign therefore gives &lt;CALL:5&gt; followed
    ''' by the callsign, and the record ends with &lt;EOR&gt;. Date and time have fixed lengths of 8
    ''' and 6 because their formats always give that many digits.
    ''' </summary>
    Private Sub fill_adif_line()
        Dim str_date_adi As String = Format(DTP_Tanggal.Value, "yyyyMMdd")
        Dim str_time_adi As String = Format(DTP_Tanggal.Value, "HHmmss")

        adif_line = "<CALL:" & TxtCallsign.Text.Length & ">" & TxtCallsign.Text & " "
        adif_line &= "<QSO_DATE:8>" & str_date_adi & " "
        adif_line &= "<TIME_ON:6>" & str_time_adi & " "
        adif_line &= "<BAND:" & TxtBand.Text.Length & ">" & TxtBand.Text & " "
        adif_line &= "<FREQ:" & TxtFreq.Text.Length & ">" & TxtFreq.Text & " "
        adif_line &= "<MODE:" & CboMode.Text.Length & ">" & CboMode.Text & " "
        ' RST_SENT comes from TxtRST and RST_RCVD from TxtMyRST. OPERATOR uses my_call_act, while
        ' STATION_CALLSIGN uses the label, which holds the stored callsign in edit mode.
        adif_line &= "<RST_SENT:" & TxtRST.Text.Length & ">" & TxtRST.Text & " "
        adif_line &= "<RST_RCVD:" & TxtMyRST.Text.Length & ">" & TxtMyRST.Text & " "
        adif_line &= "<STATION_CALLSIGN:" & LblMyCallsign.Text.Length & ">" & LblMyCallsign.Text & " "
        adif_line &= "<OPERATOR:" & my_call_act.Length & ">" & my_call_act & " "
        ' The fixed nine in the tag matches the nine characters of the comment text.
        adif_line &= "<COMMENT:9>" & "MyLogApps"
        adif_line &= " <EOR>"

        ' The writer opens in append mode, so a second record written in the same second lands in
        ' the same file.
        Dim objWriter As New System.IO.StreamWriter(filename_lotw, True)
        objWriter.Write(adif_line)
        objWriter.WriteLine()
        objWriter.Close()

    End Sub

    ''' <summary>
    ''' Each tick shows the UTC clock. With ChkAutoDate on, it also overwrites the contact time
    ''' every second, so a time set by hand lasts only while that box is unchecked. Each overwrite
    ''' raises ValueChanged and refreshes LblUnix.
    ''' </summary>
    Private Sub TimerUTC_Tick(sender As Object, e As EventArgs) Handles TimerUTC.Tick
        LblUTC.Text = Now.ToUniversalTime.ToString

        If ChkAutoDate.Checked Then
            DTP_Tanggal.Value = Now.ToUniversalTime
        End If
    End Sub

    Private Sub BtnTanggal_Click(sender As Object, e As EventArgs) Handles BtnTanggal.Click
        ' Sets the contact time once to current UTC, useful when auto-date is off.
        DTP_Tanggal.Value = Now.ToUniversalTime
    End Sub

    ''' <summary>
    ''' After Search_ORARI, BtnAddress_Click replaces TxtOperator whenever the QRZ reply is read,
    ''' either with the QRZ name or with its not-found text.
    ''' </summary>
    Private Sub TxtCallsign_LostFocus(sender As Object, e As EventArgs) Handles TxtCallsign.LostFocus
        If TxtCallsign.Text <> "" Then
            ' Moving to Close or Save skips the lookups and the focus jump, so those buttons act
            ' without waiting on the network.
            If btnClose.Focused Then Exit Sub
            If btnSave.Focused Then Exit Sub

            If ChkInternet.Checked Then
                Search_ORARI()
                BtnAddress.PerformClick()
            End If

            TxtBand.Select()
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Any stored contact with the same callsign and band in the same minute counts as a duplicate:
    ''' the LIKE pattern is the 12-digit yyyyMMddHHmm prefix plus %, which any second of that minute
    ''' matches. Quotes in the callsign are doubled. With an empty callsign the WHERE clause is
    ''' empty, the query fails, and CariCallsign reports no match.
    ''' </summary>
    Private Sub Search_Dupe()

        Dim s_callsign As String = ""

        If TxtCallsign.Text <> "" Then s_callsign &= " callsign = '" & TxtCallsign.Text.Replace("'", "''") & "' " & _
            "AND date_qso LIKE '" & Format(DTP_Tanggal.Value, "yyyyMMddHHmm") & "%' " & _
            "AND band='" & TxtBand.Text & "'"


        Dim str As String = "SELECT * FROM  qso_" & my_call_act & " WHERE " & s_callsign

        CariCallsign(str)

        ' Only add mode warns, since in edit mode the record being edited matches itself.
        If adaData Then
            If State = FormState.adStateAddMode Then
                MsgBox("Data Dupe : QSO pada waktu dan band yang sama")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the query on its own connection, separate from cnQSO.
    ''' </summary>
    Private Function CariCallsign(ByVal sSQL As String)
        Dim objCmd As New SQLiteCommand(sSQL)
        Dim MyDR As SQLiteDataReader

        Dim objConn As New SQLiteConnection(cnString)

        Try
            objConn.Open()
            objCmd.Connection = objConn
            MyDR = objCmd.ExecuteReader()

            adaData = MyDR.HasRows

            While MyDR.Read()
            End While

            ' HasRows alone decides the result. The loop only drains the reader before the
            ' connection closes. On an exception the function returns False, and adaData is False
            ' too.
            CariCallsign = adaData          ' jika ditemukan nilainya = True
        Catch ex As Exception
            adaData = False
            Return (False)
        Finally
            objConn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Looks up the base callsign on a public web page and cuts the owner's name out of the HTML by
    ''' fixed markers. A failed request leaves TxtOperator unchanged and orari_ada False. A page
    ''' with neither header clears TxtOperator.
    ''' </summary>
    Private Sub Search_ORARI()

        orari_ada = False

        Dim s_callsign As String
        s_callsign = TxtCallsign.Text

        'Hilangkan / di Callsign "/"
        Dim pos As Integer = s_callsign.IndexOf("/")
        ' Only the part before the first '/' is looked up, so a suffix such as /P is dropped.
        If pos > -1 Then s_callsign = s_callsign.Substring(0, pos)

        Dim request As System.Net.WebRequest
        Dim response As System.Net.HttpWebResponse
        Dim receiveStream As System.IO.Stream
        Dim readStream As System.IO.StreamReader

        Dim sourcode As String = ""

        Try
            request = System.Net.WebRequest.Create("https://myqsl.id/callsign/" & s_callsign)

            response = request.GetResponse()
            receiveStream = response.GetResponseStream()
            readStream = New System.IO.StreamReader(receiveStream)
            sourcode = readStream.ReadToEnd()
            response.Close()
        Catch ex As Exception
            Exit Sub
        End Try

        Dim START_TAG As String
        Dim START_TAG2 As String
        Dim END_TAG As String
        Dim Result As String

        Dim p As Integer
        Dim p2 As Integer
        Dim pa As Integer
        Dim pb As Integer

        Dim Namabold_len As Integer

        START_TAG = "<div class=" & ControlChars.Quote & "title-meta" & ControlChars.Quote & ">" & "Nama Pemilik <i>(Full name)</i> :</div>"
        START_TAG2 = "<div class=" & ControlChars.Quote & "title-meta" & ControlChars.Quote & ">" & "Penggunaan Stasiun <i>(Full name)</i> :</div>"
        ' Either of two headers can introduce the name. pa and pb are each -1 when that header is
        ' absent.
        pa = sourcode.IndexOf(START_TAG)
        pb = sourcode.IndexOf(START_TAG2)
        ' The sum is above -1 when one header is found past the start of the page. Both absent
        ' gives -2, and a single header at index 0 gives -1 and counts as absent.
        p = pa + pb
        ' The end marker and the number of characters skipped past the header depend on pa alone,
        ' even when both headers are present.
        If pa > -1 Then
            END_TAG = "Provinsi <i>(Province)"
            Namabold_len = 65
        Else
            END_TAG = "Alamat Stasiun"
            Namabold_len = 69
        End If

        If p > -1 Then
            ' Max gives the index of the header that was found, or the later one if both were.
            p = Math.Max(pa, pb)
            p2 = sourcode.IndexOf(END_TAG)
            Result = sourcode.Substring(p + Namabold_len, p2 - p)
            Result = Result.Replace("<div class=" & ControlChars.Quote & "meta-details" & ControlChars.Quote & ">", "")
            Result = Result.Replace("<b>", "")
            Result = Result.Replace("</b>", "")
            p2 = Result.IndexOf("</div>")
            ' Starting at 1 drops the first character left after the tags are removed. The cut
            ' ends before the first </div>, and double spaces are then removed.
            Result = Result.Substring(1, p2 - 1)
            TxtOperator.Text = Result.Replace("  ", "")
            orari_ada = True
        Else
            orari_ada = False
            TxtOperator.Text = ""
            Exit Sub
        End If

    End Sub

    Private Sub DTP_Tanggal_ValueChanged(sender As Object, e As EventArgs) Handles DTP_Tanggal.ValueChanged
        ' Keeps LblUnix in step with the picker, whether it changes by hand, by the timer or in
        ' Load.
        LblUnix.Text = TimeToUnix(DTP_Tanggal.Value)
    End Sub

    Private Sub TxtOperator_LostFocus(sender As Object, e As EventArgs) Handles TxtOperator.LostFocus
        ' Leaving the operator box reads the rig, so the usual tab order fills frequency, band and
        ' mode right after the name.
        BtnChkRadio.PerformClick()
    End Sub


    Private Sub BtnChkRadio_Click(sender As Object, e As EventArgs) Handles BtnChkRadio.Click
        ' The rig is read through Hamlib's rigctld: f gives the frequency in Hz, m the mode and
        ' passband, _ the rig's description. Its address is the first line of MyLog_rig.txt.
        Dim rig_address As String = read_lines("MyLog_rig.txt", 1)(0)
        If rig_address = "" Then rig_address = "localhost:4532"
        ' Without a port the default 4532 is used. A port that is not a number makes CInt throw,
        ' which ends in the not-connected message.
        Dim part() As String = rig_address.Split(":"c)
        Try
            Using rig As New Net.Sockets.TcpClient(part(0), If(part.Length > 1, CInt(part(1)), 4532))
                ' Each ReadLine waits at most 3000 ms, so a silent rig ends in the Catch instead
                ' of hanging the form.
                rig.ReceiveTimeout = 3000
                Dim reader As New StreamReader(rig.GetStream())
                Dim writer As New StreamWriter(rig.GetStream()) With {.AutoFlush = True, .NewLine = vbLf}
                writer.WriteLine("f")
                Dim freq As String = reader.ReadLine()
                writer.WriteLine("m")
                Dim mode As String = reader.ReadLine()
                ' The mode reply is two lines, mode then passband, so the passband line is read
                ' and dropped before the next command.
                reader.ReadLine()
                writer.WriteLine("_")
                LblRig.Text = reader.ReadLine()
                ' Converts to MHz with an invariant dot, the only decimal mark Val reads: 14074000
                ' becomes 14.074.
                TxtFreq.Text = (Val(freq) / 1000000).ToString(CultureInfo.InvariantCulture)
                ' FindStringExact returns -1 for a mode not in the list, which leaves no mode
                ' selected.
                CboMode.SelectedIndex = CboMode.FindStringExact(mode)
                Radio_Ready = True
            End Using
            ' Runs the band lookup and duplicate check for the new frequency. Because this call is
            ' inside the Try, an error there also shows the not-connected message.
            TxtFreq_LostFocus(sender, e)
        Catch ex As Exception
            Radio_Ready = False
            LblRig.Text = "Radio tidak terhubung (" & rig_address & ")"
        End Try
    End Sub


    ''' <summary>
    ''' Fetches the QRZ XML record for the base callsign using the session key, then fills the
    ''' operator name and the address box. It returns early, leaving the box empty but visible, when
    ''' no session opens or the request fails.
    ''' </summary>
    Private Sub BtnAddress_Click(sender As Object, e As EventArgs) Handles BtnAddress.Click

        If ChkInternet.Checked Then

            qrz_ada = False

            RtbAddress.Text = ""
            RtbAddress.Visible = True

            Dim s_callsign As String
            s_callsign = TxtCallsign.Text

            'Hilangkan / di Callsign "/"
            Dim pos As Integer = s_callsign.IndexOf("/")
            If pos > -1 Then s_callsign = s_callsign.Substring(0, pos)

            ' Open_QRZ is called only when qrz_open is not set, and an empty result is taken to
            ' mean there is no session.
            If qrz_open Then
                qrz_ada = True
            Else
                If Open_QRZ() = "" Then Exit Sub
                qrz_ada = True
            End If
            Dim request As System.Net.WebRequest
            Dim response As System.Net.HttpWebResponse
            Dim receiveStream As System.IO.Stream
            Dim readStream As System.IO.StreamReader

            request = System.Net.WebRequest.Create("https://xmldata.qrz.com/xml/current/?s=" & qrz_key & ";callsign=" & s_callsign)
            Dim sourcode As String
            ' A lookup that fails on the network ends like one without a session.
            Try
                response = request.GetResponse()
                receiveStream = response.GetResponseStream()
                readStream = New System.IO.StreamReader(receiveStream)
                sourcode = readStream.ReadToEnd()
                response.Close()
            Catch ex As Exception
                Exit Sub
            End Try

            Dim p As Long
            Dim p2 As Integer
            Dim START_TAG As String
            Dim END_TAG As String
            Dim Result As String

            START_TAG = "<name_fmt>"
            p = sourcode.IndexOf(START_TAG)

            If p > -1 Then
                END_TAG = "</name_fmt"
                p2 = sourcode.IndexOf(END_TAG)
                ' Each field is cut the same way. The opening tag and the closing tag without its
                ' '>' have the same length, so taking p2 - p characters from just past the opening
                ' tag ends exactly after the closing fragment, which Replace then removes. For the
                ' 10-character <name_fmt> and a 3-character value, p2 - p is 13, giving the value
                ' plus '</name_fmt'.
                Result = sourcode.Substring(p + 10, p2 - p)
                Result = Result.Replace(END_TAG, "")
                ' Only the name has the &amp; entity decoded. The other fields are used as
                ' received.
                Result = Result.Replace("&amp;", "&")
                TxtOperator.Text = Result

                START_TAG = "<email>"
                END_TAG = "</email"
                p = sourcode.IndexOf(START_TAG)
                p2 = sourcode.IndexOf(END_TAG)
                Result = sourcode.Substring(p + 7, p2 - p)
                Result = Result.Replace(END_TAG, "")

                START_TAG = "<addr1>"
                END_TAG = "</addr1"
                p = sourcode.IndexOf(START_TAG)
                p2 = sourcode.IndexOf(END_TAG)
                t_addr1 = sourcode.Substring(p + 7, p2 - p)
                t_addr1 = t_addr1.Replace(END_TAG, "")

                START_TAG = "<addr2>"
                END_TAG = "</addr2"
                p = sourcode.IndexOf(START_TAG)
                p2 = sourcode.IndexOf(END_TAG)
                t_addr2 = sourcode.Substring(p + 7, p2 - p)
                t_addr2 = t_addr2.Replace(END_TAG, "")

                START_TAG = "<zip>"
                END_TAG = "</zip"
                p = sourcode.IndexOf(START_TAG)
                p2 = sourcode.IndexOf(END_TAG)
                t_zip = sourcode.Substring(p + 5, p2 - p)
                t_zip = t_zip.Replace(END_TAG, "")

                START_TAG = "<country>"
                END_TAG = "</country"
                p = sourcode.IndexOf(START_TAG)
                p2 = sourcode.IndexOf(END_TAG)
                t_country = sourcode.Substring(p + 9, p2 - p)
                t_country = t_country.Replace(END_TAG, "")

                With RtbAddress
                    ' One line each for base callsign, name, two address lines, postcode and
                    ' country. Empty lines are skipped when printing.
                    .Text &= s_callsign & vbNewLine & TxtOperator.Text & vbNewLine & t_addr1 & vbNewLine & t_addr2 & vbNewLine & t_zip & vbNewLine & t_country
                    qrz_ada = True
                End With

            Else
                ' A reply without <name_fmt> counts as not found: the message replaces any name
                ' from the first lookup, and the address box is hidden.
                TxtOperator.Text = "Tidak ada di QRZ.COM"
                RtbAddress.Text = ""
                RtbAddress.Visible = False
            End If
        Else    'Tanpa internet
        End If
    End Sub

    ''' <summary>
    ''' Prints through a fresh PrintDocument wired to PD_PrintPage and shown in a maximized preview,
    ''' on the printer selected in ListBox1.
    ''' </summary>
    Private Sub BtnPrint_Click(sender As Object, e As EventArgs) Handles BtnPrint.Click

        m_NextPage = 1

        m_PrintDocument = New Printing.PrintDocument

        ' mengatur nama printer
        m_PrintDocument.PrinterSettings.PrinterName = ListBox1.SelectedItem

        Try

            ' mengatur dokumen yang akan dicetak
            Dim pd = New Printing.PrintDocument

            ' mengatur default nama printer yang akan digunakan
            pd.PrinterSettings.PrinterName = ListBox1.SelectedItem

            ' menambahkan event handler saat mulai mencetak
            AddHandler pd.PrintPage, AddressOf PD_PrintPage

            'Custom Paper Size
            Dim ps As New Printing.PaperSize("A5", 450, 650)
            ' PaperSize takes hundredths of an inch, so 450 by 650 is 4.5 by 6.5 inches, turned to
            ' landscape below.
            pd.DefaultPageSettings.PaperSize = ps

            'default Margin zero
            pd.OriginAtMargins = True
            ' With OriginAtMargins and zero margins, drawing coordinates start at the paper's
            ' corner.
            pd.DefaultPageSettings.Margins = New Printing.Margins(0, 0, 0, 0) ' 0 = 0cm, 50 = 0.5cm

            pd.DefaultPageSettings.Landscape = True

            ' mengatur Document pada PrintPreviewDialog
            PrintPreviewDialog1.Document = pd

            ' membuat agar PrintPreviewDialog memenuhi layar
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized

            ' Menambah 50% ukuran zoom printnya
            ' awalnya di set 100 % oleh printer driver
            PrintPreviewDialog1.PrintPreviewControl.Zoom = 1.5

            PrintPreviewDialog1.ShowDialog()

        Catch ex As Exception

            MsgBox("Terjadi masalah dalam proses mencetak" & vbNewLine & ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Draws the address in bold Times New Roman. The font size and the left and top offsets come
    ''' from text boxes converted implicitly to numbers, and only one page is produced.
    ''' </summary>
    Private Sub PD_PrintPage(ByVal sender As Object, ByVal ev As Printing.PrintPageEventArgs)

        Dim myFont As New Font("Times New Roman", TxtFont.Text, FontStyle.Bold, GraphicsUnit.Point)
        Dim kiri As Integer
        Dim atas As Integer

        kiri = TxtAmplopKiri.Text
        atas = TxtAmplopAtas.Text

        For i = 0 To RtbAddress.Lines.Count - 1
            If RtbAddress.Lines(i) <> "" Then
                ev.Graphics.DrawString(RtbAddress.Lines(i), myFont, Brushes.Black, kiri, atas)
                ' Each line moves down 20 units, 0.2 inch in the page's default hundredths. Blank
                ' lines take no space, so a missing address part leaves no gap.
                atas += 20
            End If
        Next

        ev.HasMorePages = False

    End Sub
    ''' <summary>
    ''' Adds the seconds to a 1970 start marked Local. ToLocalTime leaves a Local value as it is, so
    ''' no time-zone shift happens: 86400 gives midnight one day after the start.
    ''' </summary>
    Private Function UnixToDateTime(ByVal unixTimeStamp As Double) As DateTime

        Dim returnValue As DateTime

        returnValue = New DateTime(1970, 1, 1, 0, 0, 0, 0, DateTimeKind.Local)
        returnValue = returnValue.AddSeconds(unixTimeStamp).ToLocalTime()
        Return returnValue

    End Function

    Private Sub TxtBand_LostFocus(sender As Object, e As EventArgs) Handles TxtBand.LostFocus
        ' Val tidies a bare number, so " 20" becomes "20"; a band with its unit, such as "20m",
        ' stays as it is.
        If IsNumeric(TxtBand.Text) Then TxtBand.Text = Val(TxtBand.Text)
    End Sub

    ''' <summary>
    ''' Maps a frequency in MHz to a band name by inclusive ranges: 14.074 gives 20m, and 7.3 still
    ''' gives 40m. Val reads only up to the first character that cannot belong to a number, so
    ''' '14,074' reads as 14, and unreadable text reads as 0 and clears the band. The duplicate
    ''' check then runs with the new band.
    ''' </summary>
    Private Sub TxtFreq_LostFocus(sender As Object, e As EventArgs) Handles TxtFreq.LostFocus
        If Val(TxtFreq.Text) >= 0.136 And Val(TxtFreq.Text) <= 0.137 Then
            TxtBand.Text = "2190m"
        ElseIf Val(TxtFreq.Text) >= 0.501 And Val(TxtFreq.Text) <= 0.504 Then
            TxtBand.Text = "560m"
        ElseIf Val(TxtFreq.Text) >= 1.8 And Val(TxtFreq.Text) <= 2 Then
            TxtBand.Text = "160m"
        ElseIf Val(TxtFreq.Text) >= 3.5 And Val(TxtFreq.Text) <= 4 Then
            TxtBand.Text = "80m"
        ElseIf Val(TxtFreq.Text) >= 5.102 And Val(TxtFreq.Text) <= 5.404 Then
            TxtBand.Text = "60m"
        ElseIf Val(TxtFreq.Text) >= 7 And Val(TxtFreq.Text) <= 7.3 Then
            TxtBand.Text = "40m"
        ElseIf Val(TxtFreq.Text) >= 10 And Val(TxtFreq.Text) <= 10.15 Then
            TxtBand.Text = "30m"
        ElseIf Val(TxtFreq.Text) >= 14 And Val(TxtFreq.Text) <= 14.35 Then
            TxtBand.Text = "20m"
        ElseIf Val(TxtFreq.Text) >= 18.068 And Val(TxtFreq.Text) <= 18.168 Then
            TxtBand.Text = "17m"
        ElseIf Val(TxtFreq.Text) >= 21 And Val(TxtFreq.Text) <= 21.45 Then
            TxtBand.Text = "15m"
        ElseIf Val(TxtFreq.Text) >= 24.89 And Val(TxtFreq.Text) <= 24.99 Then
            TxtBand.Text = "12m"
        ElseIf Val(TxtFreq.Text) >= 28 And Val(TxtFreq.Text) <= 29.7 Then
            TxtBand.Text = "10m"
        ElseIf Val(TxtFreq.Text) >= 50 And Val(TxtFreq.Text) <= 54 Then
            TxtBand.Text = "6m"
        ElseIf Val(TxtFreq.Text) >= 70 And Val(TxtFreq.Text) <= 71 Then
            TxtBand.Text = "4m"
        ElseIf Val(TxtFreq.Text) >= 144 And Val(TxtFreq.Text) <= 148 Then
            TxtBand.Text = "2m"
        ElseIf Val(TxtFreq.Text) >= 222 And Val(TxtFreq.Text) <= 225 Then
            TxtBand.Text = "1.25m"
        ElseIf Val(TxtFreq.Text) >= 420 And Val(TxtFreq.Text) <= 450 Then
            TxtBand.Text = "70cm"
        ElseIf Val(TxtFreq.Text) >= 902 And Val(TxtFreq.Text) <= 928 Then
            TxtBand.Text = "33cm"
        ElseIf Val(TxtFreq.Text) >= 1240 And Val(TxtFreq.Text) <= 1300 Then
            TxtBand.Text = "23cm"
        ElseIf Val(TxtFreq.Text) >= 2300 And Val(TxtFreq.Text) <= 2450 Then
            TxtBand.Text = "13cm"
        ElseIf Val(TxtFreq.Text) >= 3300 And Val(TxtFreq.Text) <= 3500 Then
            TxtBand.Text = "9cm"
        ElseIf Val(TxtFreq.Text) >= 5650 And Val(TxtFreq.Text) <= 5925 Then
            TxtBand.Text = "6cm"
        ElseIf Val(TxtFreq.Text) >= 10000 And Val(TxtFreq.Text) <= 10500 Then
            TxtBand.Text = "3cm"
        ElseIf Val(TxtFreq.Text) >= 24000 And Val(TxtFreq.Text) <= 24250 Then
            TxtBand.Text = "1.25cm"
        Else
            TxtBand.Text = ""
        End If
        Search_Dupe()
    End Sub

    ''' <summary>
    ''' Asks before turning lookups on only while konek_internet is False. Declining unchecks the
    ''' box, which re-enters this handler and takes the second branch. Either state of the box is
    ''' written back to konek_internet.
    ''' </summary>
    Private Sub ChkInternet_CheckedChanged(sender As Object, e As EventArgs) Handles ChkInternet.CheckedChanged
        If ChkInternet.Checked And Not konek_internet Then
            Dim ans As MsgBoxResult = MsgBox("Koneksi Online berdampak memperlambat proses perekaman data" & vbNewLine &
                                    "Akan mengaktifkan Online ?", MsgBoxStyle.YesNo)
            If ans = MsgBoxResult.No Then
                ChkInternet.Checked = False
                konek_internet = False
            Else
                konek_internet = True
            End If
        ElseIf Not ChkInternet.Checked Then
            konek_internet = False
        End If
    End Sub

    Private Sub TxtMyRST_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtMyRST.KeyPress
        ' Enter in the last report box saves the contact.
        If e.KeyChar = ControlChars.Cr Then
            btnSave.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Probes a fixed address. Any failure unchecks ChkInternet and shows a notice.
    ''' </summary>
    Private Sub check_internet()
        Dim request As System.Net.WebRequest
        Dim Respon As Net.HttpWebResponse
        Dim MyUrl As String

        MyUrl = "https://station.example/"

        request = System.Net.WebRequest.Create(MyUrl)
        Try
            Respon = request.GetResponse
            ' Closing frees the connection: an unclosed answer holds one of the two a host allows.
            Respon.Close()
            LblInternet.Text = ""
        Catch ex As Exception
            ChkInternet.Checked = False
            LblInternet.Text = "Internet tidak tersedia"
        End Try
    End Sub

    ''' <summary>
    ''' Lists the installed printers and selects the system default, taken from a new
    ''' PrintDocument's settings.
    ''' </summary>
    Private Sub ListAvailablePrinters()

        ListBox1.Items.Clear()

        For Each printer As String In Printing.PrinterSettings.InstalledPrinters
            ListBox1.Items.Add(printer)
        Next

        Dim pd As Printing.PrintDocument = New Printing.PrintDocument()
        ListBox1.SelectedItem = pd.DefaultPageSettings.PrinterSettings.PrinterName

    End Sub

    ''' <summary>
    ''' Removes a temporary .adi file left behind when the delete after saving failed, and stops the
    ''' clock timer.
    ''' </summary>
    Private Sub QSO_Data_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If My.Computer.FileSystem.FileExists(filename_lotw) Then
            My.Computer.FileSystem.DeleteFile(filename_lotw)
        End If

        TimerUTC.Stop()

    End Sub

End Class
