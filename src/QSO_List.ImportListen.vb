Imports System.IO
Imports System.Data.SQLite
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Partial Public Class QSO_List
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole import from one button: pick a source file if none is set yet, copy the
    ''' records inside the date range to the import file, load that file into the database, then
    ''' rerun the search.
    ''' </summary>
    Private Sub BtnImport_Click(sender As Object, e As EventArgs) Handles BtnImport.Click
        ' Every row BtnProcess adds stores this value upper-cased as home_call; Add_Listen also
        ' uses it, or my_call_act when it is empty.
        home_call = TxtOperator.Text

        ' PerformClick raises Click only on a button that can be selected, which needs it to be
        ' visible, so each hidden button is shown before it is clicked.
        BtnProcess.Visible = True
        ' A file already chosen is reused; on the first import the file dialog is opened.
        If source_file = "" Then
            BtnBrowse.Visible = True
            BtnBrowse.PerformClick()
        End If

        BtnConvert.Visible = True
        ' Convert must run before Process: it writes the filtered records to the file whose path
        ' it stores in import_file, and Process then reads that file.
        BtnConvert.PerformClick()

        BtnProcess.Visible = True
        BtnProcess.PerformClick()

        BtnConvert.Visible = False
        BtnProcess.Visible = False

        btnSearch.PerformClick()
    End Sub

    Private Sub BtnBrowse_Click(sender As Object, e As EventArgs) Handles BtnBrowse.Click
        Dim MyStream As Stream

        ' Cleared so the dialog opens without the previous file name.
        OFD.FileName = ""
        OFD.Filter = "Text Files (*.adi)|*.adi"

        ' If the dialog is cancelled, source_file keeps its value; when that is still empty,
        ' BtnConvert's read of it fails and that step ends without copying anything.
        If OFD.ShowDialog() = DialogResult.OK Then
            ' Opened and closed once so that a file which cannot be opened throws here, before its
            ' name is stored in source_file.
            MyStream = OFD.OpenFile()
            MyStream.Close()
            source_file = OFD.FileName

            If source_file <> "" Then
                BtnProcess.Visible = True
            End If

            ' If this second open fails, MyStream still holds the first stream, so the Finally
            ' block sets cancel_convert and closes a stream in either case.
            Try
                MyStream = OFD.OpenFile()
            Catch ex As Exception
                MessageBox.Show("Cannot read file from folder. " & "Original error: " & ex.Message)
            Finally
                If Not MyStream Is Nothing Then
                    cancel_convert = True
                    MyStream.Close()
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies from source_file the ADIF records whose date and start time fall between DTP_Awal and
    ''' DTP_akhir into my_call_act followed by _import.adi under directory, and shows how many were
    ''' copied.
    ''' </summary>
    Private Sub BtnConvert_Click(sender As Object, e As EventArgs) Handles BtnConvert.Click
        Dim filepath As String = directory

        Dim filestream As IO.StreamWriter
        ' Written where BtnProcess reads it (import_file), whatever the current folder is.
        filestream = New IO.StreamWriter(filepath + "\" + my_call_act + "_import.adi")

        Dim awal, akhir As String

        Dim date_qso, time_qso As String
        Dim posisi As Integer

        Dim ligne_print As String
        Dim jumlah_qso As Integer

        ' Bounds as 14-digit text, e.g. 5 January 2024 12:30 gives 20240105123000; records are
        ' compared with them as strings, which orders correctly when both sides have the same
        ' length.
        awal = DTP_Awal.Value.ToString("yyyyMMddHHmmss")
        akhir = DTP_akhir.Value.ToString("yyyyMMddHHmmss")

        Dim rawlines() As String    ' Array to hold all the lines read from the file.
        Dim rawline As String
        Dim mslot As Integer

        Try
            ' The writer already exists, so the import file is emptied even when the source cannot
            ' be read; a failed read only closes it and hides BtnBrowse.
            rawlines = IO.File.ReadAllLines(source_file)

        Catch ex As Exception
            filestream.Close()
            BtnBrowse.Visible = False
            Exit Sub
        End Try
        jumlah_qso = 0

        For Each rawline In rawlines

            rawline = rawline.Replace(vbLf, " ")
            ' A line holding both <band: and <eor> is taken as a whole record on one line and
            ' copied as it is.
            If rawline.ToLower.IndexOf("<band:") > -1 And rawline.ToLower.IndexOf("<eor>") > -1 Then
                ligne_print = rawline
                If rawline.ToLower.IndexOf("<qso_date:") > -1 Then
                    ' The offset 12 skips the ten characters of <qso_date: plus a one-digit length
                    ' and >, as in <qso_date:8>20240105, so the next 8 characters are the date.
                    posisi = rawline.ToLower.IndexOf("<qso_date:") + 12
                    date_qso = rawline.Substring(posisi, 8)
                End If
                If rawline.ToLower.IndexOf("<time_on:") > -1 Then
                    ligne_print = rawline
                    ' Likewise 11 skips <time_on:6>, leaving six digits for the time.
                    posisi = rawline.ToLower.IndexOf("<time_on:") + 11
                    time_qso = rawline.Substring(posisi, 6)
                End If
                ' A record missing either tag is checked against the date or time kept from an
                ' earlier record, because both are declared outside the loop.
                If date_qso + time_qso >= awal And date_qso + time_qso <= akhir Then
                    jumlah_qso = jumlah_qso + 1
                    filestream.WriteLine(ligne_print)
                End If
            Else
                ' Otherwise the record spans several lines: each line holding one of the listed
                ' tags is appended to ligne_print, other lines are dropped, and the record ends at
                ' the line with <eor>.
                If rawline.ToLower.IndexOf("<band:") > -1 Then
                    ligne_print = ligne_print + rawline
                End If
                If rawline.ToLower.IndexOf("<call:") > -1 Then
                    ligne_print = ligne_print + rawline
                End If
                If rawline.ToLower.IndexOf("<mode:") > -1 Then
                    ligne_print = ligne_print + rawline
                End If
                If rawline.ToLower.IndexOf("<submode:") > -1 Then
                    ligne_print = ligne_print + rawline
                End If
                If rawline.ToLower.IndexOf("<rst_sent:") > -1 Then
                    ligne_print = ligne_print + rawline
                End If
                If rawline.ToLower.IndexOf("<rst_rcvd:") > -1 Then
                    ligne_print = ligne_print + rawline
                End If
                If rawline.ToLower.IndexOf("<qso_date:") > -1 Then
                    ligne_print = ligne_print + rawline
                    posisi = rawline.ToLower.IndexOf("<qso_date:") + 12
                    date_qso = rawline.Substring(posisi, 8)
                End If
                If rawline.ToLower.IndexOf("<time_on:") > -1 Then
                    ligne_print = ligne_print + rawline
                    posisi = rawline.ToLower.IndexOf("<time_on:") + 11
                    ' posisi minus 2 is the one-digit length in a tag like <time_on:4>, so a
                    ' four-digit time is read; date and time then make 12 characters, e.g.
                    ' 202401051230, which as text sorts below 20240105123000 and above
                    ' 20240105120000.
                    mslot = rawline.Substring(posisi - 2, 1)
                    time_qso = rawline.Substring(posisi, mslot)
                End If
                If rawline.ToLower.IndexOf("<freq:") > -1 Then
                    ligne_print = ligne_print + rawline
                End If
                If rawline.ToLower.IndexOf("<station_callsign:") > -1 Then
                    ligne_print = ligne_print + rawline
                End If
                If rawline.ToLower.IndexOf("<comment:") > -1 Then
                    ligne_print = ligne_print + rawline
                End If
                If rawline.ToLower.IndexOf("<name:") > -1 Then
                    ligne_print = ligne_print + rawline
                End If
                If rawline.ToLower.IndexOf("<stx:") > -1 Then
                    ligne_print = ligne_print + rawline
                End If
                If rawline.ToLower.IndexOf("<srx:") > -1 Then
                    ligne_print = ligne_print + rawline
                End If
                If rawline.ToLower.IndexOf("<email:") > -1 Then
                    ligne_print = ligne_print + rawline
                End If
                If rawline.ToLower.IndexOf("<my_gridsquare:") > -1 Then
                    ligne_print = ligne_print + rawline
                End If
                If rawline.ToLower.IndexOf("<gridsquare:") > -1 Then
                    ligne_print = ligne_print + rawline
                End If
                If rawline.ToLower.IndexOf("<distance:") > -1 Then
                    ligne_print = ligne_print + rawline
                End If
                If rawline.ToLower.IndexOf("<eor>") > -1 Then
                    ligne_print = ligne_print + rawline
                    ' The finished record is written only if its date and time fall within the
                    ' bounds; ligne_print is then cleared for the next record.
                    If date_qso + time_qso >= awal And date_qso + time_qso <= akhir Then
                        jumlah_qso = jumlah_qso + 1
                        filestream.WriteLine(ligne_print)
                    End If
                    ligne_print = ""
                End If
            End If
            ' Set on each line read, so a source file with no lines leaves import_file unchanged.
            import_file = filepath + "\" + my_call_act + "_import.adi"
        Next

        MsgBox(jumlah_qso & " QSO Imported")
        filestream.Close()

    End Sub

    ''' <summary>
    ''' Reads each line of import_file as one record, picks its ADIF fields into a new row of the
    ''' station's qso_ table, and saves the rows one by one, counting those the database accepted.
    ''' </summary>
    Private Sub BtnProcess_Click(sender As Object, e As EventArgs) Handles BtnProcess.Click
        Dim adapter As SQLiteDataAdapter = New SQLiteDataAdapter
        Dim ds As DataSet = New DataSet
        Dim sqlConnection As SQLiteConnection
        Dim jumlah_QSO As Integer = 0
        sqlConnection = New SQLiteConnection

        ' A failed open is only shown, and the method goes on.
        Try
            With sqlConnection
                If .State = ConnectionState.Open Then
                    .Close()
                End If
                .ConnectionString = cnString
                .Open()
            End With
        Catch ex As SQLiteException
            MsgBox(ex.ToString)
        End Try

        Dim rawlines() As String    ' Array to hold all the lines read from the file.
        Dim rawline As String

        Try
            rawlines = IO.File.ReadAllLines(import_file)

        Catch ex As Exception
            BtnBrowse.Visible = False
            Exit Sub
        End Try
        Dim sql As String

        Try
            ' The table name is put in double quotes with any quote inside it doubled, so the
            ' whole name is read as one SQLite identifier.
            sql = "SELECT *  FROM  " + """qso_" + my_call_act.Replace("""", """""") + """"
            adapter.SelectCommand = New SQLiteCommand(sql, sqlConnection)
            ' From this SELECT the command builder derives the INSERT that adapter.Update uses for
            ' the new rows below.
            Dim commandbuilder As SQLiteCommandBuilder = New SQLiteCommandBuilder(adapter)
            adapter.Fill(ds, "QSO")
        Catch ex As SQLiteException
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            ' Closed right after Fill; the adapter opens and closes the connection itself when
            ' Update runs later.
            sqlConnection.Close()
        End Try

        Dim tbl As DataTable = ds.Tables("QSO")
        ' Saves the path of the chosen source file in my_call_act followed by _logdir.txt, a
        ' relative path resolved against the current folder, overwriting the previous content.
        Dim writer As New IO.StreamWriter(my_call_act + "_logdir.txt")
        writer.WriteLine(source_file)
        writer.Close()

        Dim text, dates, times As String
        Dim posisi, panjang As Integer

        For Each rawline In rawlines
            text = ""
            ' Each line of the import file makes one row, whatever tags it holds; fields it lacks
            ' stay unset in the row.
            Dim newRow As DataRow = tbl.NewRow

            ' Lower-casing lets tags match in any case; values that need it are upper-cased again
            ' when stored.
            rawline = rawline.ToLower

            If rawline.IndexOf("<call:") > -1 Then
                posisi = rawline.IndexOf("<call:") + 6
                ' Two characters after the colon are read as the length: Val stops at the first
                ' non-digit, so 5> gives 5 and the value starts two places on, while 12> gives 12
                ' and the value starts three places on.
                panjang = Val(rawline.Substring(posisi, 2))
                If panjang < 10 Then
                    text = rawline.Substring(posisi + 2, panjang)
                Else
                    text = rawline.Substring(posisi + 3, panjang)
                End If
                newRow("callsign") = text.ToUpper
            End If
            If rawline.IndexOf("<mode:") > -1 Then
                posisi = rawline.IndexOf("<mode:") + 6
                panjang = Val(rawline.Substring(posisi, 2))
                ' Mode and submode always take the value two places on, so they expect a one-digit
                ' length; a submode, when present, replaces the mode.
                text = rawline.Substring(posisi + 2, panjang)
                text = text.ToUpper
                If rawline.IndexOf("<submode:") > -1 Then
                    posisi = rawline.IndexOf("<submode:") + 9
                    panjang = Val(rawline.Substring(posisi, 2))
                    text = rawline.Substring(posisi + 2, panjang)
                    text = text.ToUpper
                End If
                newRow("mode") = text
            End If
            If rawline.IndexOf("<rst_sent:") > -1 Then
                posisi = rawline.IndexOf("<rst_sent:") + 10
                ' Here the length is a single character, so this tag, qso_date, time_on and band
                ' expect a one-digit length such as <rst_sent:2>59.
                panjang = Val(rawline.Substring(posisi, 1))
                text = rawline.Substring(posisi + 2, panjang)
                newRow("rst") = text
            End If
            If rawline.IndexOf("<rst_rcvd:") > -1 Then
                posisi = rawline.IndexOf("<rst_rcvd:") + 10
                panjang = Val(rawline.Substring(posisi, 1))
                text = rawline.Substring(posisi + 2, panjang)
                newRow("my_rst") = text
            End If
            If rawline.IndexOf("<qso_date:") > -1 Then
                posisi = rawline.IndexOf("<qso_date:") + 10
                panjang = Val(rawline.Substring(posisi, 1))
                text = rawline.Substring(posisi + 2, panjang)
                ' An 8-digit date such as 20240105 becomes 2024-01-05 for Convert.ToDateTime
                ' below.
                dates = text.Substring(0, 4) + "-" + text.Substring(4, 2) + "-" + text.Substring(6, 2)
            End If
            If rawline.IndexOf("<time_on:") > -1 Then
                posisi = rawline.IndexOf("<time_on:") + 9
                panjang = Val(rawline.Substring(posisi, 1))
                text = rawline.Substring(posisi + 2, panjang)
                ' A six-digit time 123456 gives 12:34:56; a four-digit 1234 makes the third
                ' Substring throw, and the fallback gives 12:34.
                Try
                    times = text.Substring(0, 2) + ":" + text.Substring(2, 2) + ":" + text.Substring(4, 2)
                Catch ex As Exception
                    times = text.Substring(0, 2) + ":" + text.Substring(2, 2)
                End Try
                text = dates + " " + times
                ' date_qso is stored as 14-digit text in the same form Add_Listen writes, and
                ' unixdate comes from the same parsed time.
                newRow("date_qso") = Format(Convert.ToDateTime(text), "yyyyMMddHHmmss")
                Dim unixtime As Date = Convert.ToDateTime(text)
                newRow("unixdate") = TimeToUnix(unixtime)

            End If
            If rawline.IndexOf("<freq:") > -1 Then
                posisi = rawline.IndexOf("<freq:") + 6
                panjang = Val(rawline.Substring(posisi, 2))

                If panjang < 10 Then
                    ' Three zeros are added before cutting to three decimals, so <freq:3>7.1 gives
                    ' 7.1000 and then 7.100, while a value with no point, such as 14, becomes
                    ' 14000.000.
                    text = rawline.Substring(posisi + 2, panjang) + "000"
                Else
                    text = rawline.Substring(posisi + 3, panjang) + "000"
                End If
                Dim idx As Integer
                idx = text.IndexOf(".")
                If idx > 0 Then
                    text = text.Substring(0, idx) + "." + text.Substring(idx + 1, 3)
                Else
                    text = text + ".000"
                End If


                newRow("frequency") = text
            End If
            If rawline.IndexOf("<band:") > -1 Then
                posisi = rawline.IndexOf("<band:") + 6
                panjang = Val(rawline.Substring(posisi, 1))
                text = rawline.Substring(posisi + 2, panjang)
                newRow("band") = text.ToUpper
            End If
            If rawline.IndexOf("<station_callsign:") > -1 Then
                posisi = rawline.IndexOf("<station_callsign:") + 18
                panjang = Val(rawline.Substring(posisi, 2))
                If panjang < 10 Then
                    text = rawline.Substring(posisi + 2, panjang)
                Else
                    text = rawline.Substring(posisi + 3, panjang)
                End If
                newRow("my_callsign") = text.ToUpper
            End If
            If rawline.IndexOf("<name:") > -1 Then
                posisi = rawline.IndexOf("<name:") + 6
                panjang = Val(rawline.Substring(posisi, 2))
                If panjang < 10 Then
                    text = rawline.Substring(posisi + 2, panjang)
                Else
                    text = rawline.Substring(posisi + 3, panjang)
                End If
                ' Stored in proper case and cut to at most 30 characters.
                newRow("operator") = Strings.Left(StrConv(text, vbProperCase), 30)
            End If

            If rawline.IndexOf("<stx:") > -1 Then
                posisi = rawline.IndexOf("<stx:") + 5
                panjang = Val(rawline.Substring(posisi, 2))
                If panjang < 10 Then
                    text = rawline.Substring(posisi + 2, panjang)
                Else
                    text = rawline.Substring(posisi + 3, panjang)
                End If
                newRow("stx") = text
            End If

            If rawline.IndexOf("<srx:") > -1 Then
                posisi = rawline.IndexOf("<srx:") + 5
                panjang = Val(rawline.Substring(posisi, 2))
                If panjang < 10 Then
                    text = rawline.Substring(posisi + 2, panjang)
                Else
                    text = rawline.Substring(posisi + 3, panjang)
                End If
                newRow("srx") = text
            End If

            ' Each row is saved as soon as it is added, so a row the database rejects fails alone;
            ' only a database error is caught here, and an error while reading the fields above
            ' ends the whole method.
            Try
                newRow("home_call") = home_call.ToUpper

                tbl.Rows.Add(newRow)
                adapter.Update(ds, "QSO")

                jumlah_QSO = jumlah_QSO + 1

            Catch ex As SQLiteException
                ' Clearing the table drops the rejected row so the next Update does not try it
                ' again; rows saved before are already in the database.
                tbl.Rows.Clear()
            Finally

            End Try
        Next
        MsgBox("Process Completed (" & jumlah_QSO & " records added)")
        BtnProcess.Visible = True
        BtnBrowse.Visible = False
    End Sub

    ''' <summary>
    ''' Waits on the listening socket for one datagram, shows its sender, reads it as ASCII text
    ''' into real_data, parses and stores it through pilih_data, then calls NewInitialize so that a
    ''' fresh thread waits for the next one.
    ''' </summary>
    Public Sub ReceiveMessages()

        Try
            ' Receive blocks this thread until a datagram arrives and fills RemoteIpEndPoint with
            ' its sender.
            Dim rec_data As Byte() = receivingUdpClient.Receive(RemoteIpEndPoint)
            ' This runs on the receive thread: the controls are set on the window's thread.
            Me.Invoke(Sub() LblIP.Text = RemoteIpEndPoint.Address.ToString)

            Dim cs As New BitArray(rec_data)
            Me.Invoke(Sub() LblReceive.Text = cs.ToString)

            Me.Invoke(Sub() ChkListening.ForeColor = Color.Green)
            real_data = ""
            real_data = real_data & (New String(System.Text.Encoding.ASCII.GetChars(rec_data)) & """")

            real_data = real_data + (ControlChars.CrLf)

            ' A datagram may not carry every field, so none carries over from the one before.
            datetime_ = "" : call_ = "" : mycall_ = "" : band_ = "" : freq_ = "" : mode_ = ""
            send_ = "" : rcvd_ = "" : sendnr_ = "" : rcvdnr_ = ""
            pilih_data()
            ' Called after parsing, and also after an error below, so listening goes on in a new
            ' thread.
            NewInitialize()

        Catch ex As Exception
            ' While listening, what went wrong is shown, and the next receive waits a second.
            If receivingUdpClient IsNot Nothing Then
                Me.BeginInvoke(Sub() TxtResult.Text = ex.Message)
                Thread.Sleep(1000)
            End If
            NewInitialize()
        End Try
    End Sub

    Public Sub NewInitialize()
        ' Unchecking ChkListening closes the port and clears receivingUdpClient; then no new thread
        ' is started.
        If receivingUdpClient Is Nothing Then Exit Sub
        ' BeginInvoke does not wait for the window's thread, so starting the next receive is not
        ' held up.
        Me.BeginInvoke(Sub() LblReceive.Text = "Thread reinitialized")
        ' The new thread waits for the next datagram, and the thread that called here finishes
        ' once ReceiveMessages returns, so each datagram is handled by its own thread in turn.
        ThreadReceive = New Threading.Thread(AddressOf ReceiveMessages)
        ThreadReceive.Start()
    End Sub
    ''' <summary>
    ''' Parses real_data into the contact fields shared with Add_Listen, then calls Add_Listen; a
    ''' datagram with &lt;timestamp&gt; is read as tag pairs such as &lt;call&gt; and &lt;/call&gt;,
    ''' and any other as ADIF text with length-prefixed tags.
    ''' </summary>
    Public Sub pilih_data()
        Dim posisi As Integer
        Dim part1 As Integer
        Dim part2 As Integer

        ' status_data tells Add_Listen what to do: 1 for <contactreplace>, 2 for <contactdelete>,
        ' 0 for anything else, with replace checked first.
        If real_data.IndexOf("<contactreplace>") > -1 Then
            status_data = 1
        Else
            If real_data.IndexOf("<contactdelete>") > -1 Then
                status_data = 2
            Else
                status_data = 0
            End If
        End If

        If real_data.IndexOf("<timestamp>") > -1 Then
            If real_data.IndexOf("<timestamp>") > -1 Then 'timestamp
                posisi = real_data.IndexOf("<timestamp>")
                posisi = posisi + 11
                part1 = 19
                ' The 19 characters after <timestamp> are reduced to 14 digits: 2024-01-05
                ' 12:34:56 loses its dashes and colons to become 20240105 123456, and the space at
                ' index 8 is skipped to give 20240105123456.
                datetime_ = real_data.Substring(posisi, part1)
                datetime_ = datetime_.Replace("-", "")
                datetime_ = datetime_.Replace(":", "")
                datetime_ = datetime_.Substring(0, 8) + datetime_.Substring(9, 6)
            End If
            If real_data.IndexOf("<call>") > -1 Then 'call
                posisi = real_data.IndexOf("<call>")
                ' Each field is the text between its opening and closing tag: the start is the
                ' tag's index plus the tag's length, and the length is the closing tag's index
                ' minus that start.
                part2 = real_data.IndexOf("</call>")
                posisi = posisi + 6
                part1 = part2 - posisi
                call_ = real_data.Substring(posisi, part1)
            End If
            If real_data.IndexOf("<mycall>") > -1 Then 'mycall
                posisi = real_data.IndexOf("<mycall>")
                part2 = real_data.IndexOf("</mycall>")
                posisi = posisi + 8
                part1 = part2 - posisi
                mycall_ = real_data.Substring(posisi, part1)
            End If
            If real_data.IndexOf("<txfreq>") > -1 Then 'band
                ' Renaming txfreq> to freq> in a copy turns both <txfreq> and </txfreq> into freq
                ' tags, which are then cut out like the others.
                freq_ = real_data.Replace("txfreq>", "freq>")
                posisi = freq_.IndexOf("<freq>")
                part2 = freq_.IndexOf("</freq>")
                posisi = posisi + 6
                part1 = part2 - posisi
                freq_ = freq_.Substring(posisi, part1)
                Dim len As Integer = freq_.Length
                ' The last two digits are dropped and a point is put before the last three:
                ' 1407400 becomes 14074 and then 14.074, which check_band maps to 20M.
                freq_ = Strings.Left(freq_, len - 2)

                len = freq_.Length
                freq_ = freq_.Insert(len - 3, ".")

                band_ = check_band(freq_)
            End If
            If real_data.IndexOf("<mode>") > -1 Then
                posisi = real_data.IndexOf("<mode>")
                part2 = real_data.IndexOf("</mode>")
                posisi = posisi + 6
                part1 = part2 - posisi
                mode_ = real_data.Substring(posisi, part1)
            End If
            If real_data.IndexOf("<snt>") > -1 Then
                posisi = real_data.IndexOf("<snt>")
                part2 = real_data.IndexOf("</snt>")
                posisi = posisi + 5
                part1 = part2 - posisi
                send_ = real_data.Substring(posisi, part1)
            End If
            If real_data.IndexOf("<rcv>") > -1 Then
                posisi = real_data.IndexOf("<rcv>")
                part2 = real_data.IndexOf("</rcv>")
                posisi = posisi + 5
                part1 = part2 - posisi
                rcvd_ = real_data.Substring(posisi, part1)
            End If
            If real_data.IndexOf("<sntnr>") > -1 Then
                posisi = real_data.IndexOf("<sntnr>")
                part2 = real_data.IndexOf("</sntnr>")
                posisi = posisi + 7
                part1 = part2 - posisi
                sendnr_ = real_data.Substring(posisi, part1)
            End If
            If real_data.IndexOf("<rcvnr>") > -1 Then
                posisi = real_data.IndexOf("<rcvnr>")
                part2 = real_data.IndexOf("</rcvnr>")
                posisi = posisi + 7
                part1 = part2 - posisi
                rcvdnr_ = real_data.Substring(posisi, part1)
            End If
            If real_data.IndexOf("<gridsquare>") > -1 Then
                posisi = real_data.IndexOf("<gridsquare>")
                part2 = real_data.IndexOf("</gridsquare>")
                posisi = posisi + 12
                part1 = part2 - posisi
                gridsquare_ = real_data.Substring(posisi, part1)
            End If
            ' A contact is stored only when the datagram also carries an <ID> tag, matched in
            ' upper case as written; without it the fields are parsed but nothing is saved.
            If real_data.IndexOf("<ID>") > -1 Then
                posisi = real_data.IndexOf("<ID>")
                part2 = real_data.IndexOf("</ID>")
                posisi = posisi + 4
                part1 = part2 - posisi
                id_ = real_data.Substring(posisi, part1)

                Me.Invoke(Sub() TxtResult.Text = datetime_)
                Add_Listen()
            End If
        Else
            ' ADIF text is upper-cased so tags match whatever case the sender used; the values
            ' come out upper-case too.
            real_data = real_data.ToUpper
            ' Date and time are read only in the fixed forms <QSO_DATE:8> and <TIME_ON:6>: 8
            ' characters starting 12 places after the first tag, and 6 starting 11 places after
            ' the second.
            If real_data.IndexOf("<QSO_DATE:8>") > -1 Then
                posisi = real_data.IndexOf("<QSO_DATE:8>")
                part2 = real_data.IndexOf("<TIME_ON:6>")
                posisi = posisi + 12
                part1 = part2 - posisi
                datetime_ = real_data.Substring(posisi, 8)
                posisi = real_data.IndexOf("<TIME_ON:6>")
                part2 = real_data.IndexOf("<QSO_DATE_OFF:8>")
                posisi = posisi + 11
                part1 = part2 - posisi
                datetime_ += real_data.Substring(posisi, 6)
                datetime_ = datetime_.Replace(" ", "")
            End If
            If real_data.IndexOf("<CALL:") > -1 Then
                posisi = real_data.IndexOf("<CALL:") + 6
                ' As in BtnProcess, two characters after the colon give the length, and the value
                ' starts two places on for a one-digit length and three places on for two digits.
                part1 = Val(real_data.Substring(posisi, 2))
                If part1 < 10 Then
                    call_ = real_data.Substring(posisi + 2, part1)
                Else
                    call_ = real_data.Substring(posisi + 3, part1)
                End If
            End If
            If real_data.IndexOf("<STATION_CALLSIGN:") > -1 Then
                posisi = real_data.IndexOf("<STATION_CALLSIGN:") + 18
                part1 = Val(real_data.Substring(posisi, 2))
                If part1 < 10 Then
                    mycall_ = real_data.Substring(posisi + 2, part1)
                Else
                    mycall_ = real_data.Substring(posisi + 3, part1)
                End If
            End If

            If real_data.IndexOf("<BAND:") > -1 Then
                posisi = real_data.IndexOf("<BAND:") + 6
                part1 = Val(real_data.Substring(posisi, 2))
                If part1 < 10 Then
                    band_ = real_data.Substring(posisi + 2, part1)
                Else
                    band_ = real_data.Substring(posisi + 3, part1)
                End If
            End If
            If real_data.IndexOf("<FREQ:") > -1 Then
                posisi = real_data.IndexOf("<FREQ:") + 6
                part1 = Val(real_data.Substring(posisi, 2))
                If part1 < 10 Then
                    freq_ = real_data.Substring(posisi + 2, part1)
                Else
                    freq_ = real_data.Substring(posisi + 3, part1)
                End If
                freq_ = freq_.Replace(",", ".")
                ' After commas become points, the last three characters are cut, so 14.074000
                ' becomes 14.074.
                freq_ = Strings.Left(freq_, Len(freq_) - 3)
            End If
            If real_data.IndexOf("<MODE:") > -1 Then
                posisi = real_data.IndexOf("<MODE:") + 6
                part1 = Val(real_data.Substring(posisi, 2))
                If part1 < 10 Then
                    mode_ = real_data.Substring(posisi + 2, part1)
                Else
                    mode_ = real_data.Substring(posisi + 3, part1)
                End If
                ' A submode replaces the mode and is read as having a one-digit length.
                If real_data.IndexOf("<SUBMODE:") > -1 Then
                    posisi = real_data.IndexOf("<SUBMODE:") + 9
                    part1 = Val(real_data.Substring(posisi, 2))
                    mode_ = real_data.Substring(posisi + 2, part1)
                End If
            End If

            If real_data.IndexOf("<RST_SENT:") > -1 Then
                posisi = real_data.IndexOf("<RST_SENT:") + 10
                part1 = Val(real_data.Substring(posisi, 2))
                If part1 < 10 Then
                    send_ = real_data.Substring(posisi + 2, part1)
                Else
                    send_ = real_data.Substring(posisi + 3, part1)
                End If
            End If
            If real_data.IndexOf("<RST_RCVD:") > -1 Then
                posisi = real_data.IndexOf("<RST_RCVD:") + 10
                part1 = Val(real_data.Substring(posisi, 2))
                If part1 < 10 Then
                    rcvd_ = real_data.Substring(posisi + 2, part1)
                Else
                    rcvd_ = real_data.Substring(posisi + 3, part1)
                End If
            End If
            If real_data.IndexOf("<MY_GRIDSQUARE:") > -1 Then
                posisi = real_data.IndexOf("<MY_GRIDSQUARE:") + 15
                part1 = Val(real_data.Substring(posisi, 2))
                If part1 < 10 Then
                    mygrid_ = real_data.Substring(posisi + 2, part1)
                Else
                    mygrid_ = real_data.Substring(posisi + 3, part1)
                End If
            End If
            If real_data.IndexOf("<GRIDSQUARE:") > -1 Then
                posisi = real_data.IndexOf("<GRIDSQUARE:") + 12
                part1 = Val(real_data.Substring(posisi, 2))
                If part1 < 10 Then
                    gridsquare_ = real_data.Substring(posisi + 2, part1)
                Else
                    gridsquare_ = real_data.Substring(posisi + 3, part1)
                End If
            End If
            ' The record is stored only when <EOR> is present; if no date was found, ParseExact in
            ' Add_Listen throws and the error reaches ReceiveMessages.
            If real_data.IndexOf("<EOR>") > -1 Then
                Me.Invoke(Sub() TxtResult.Text = datetime_)
                Add_Listen()
                real_data = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stores the contact that pilih_data read: status_data 0 adds it, 1 (contactreplace) replaces
    ''' the contact stored at its time, 2 (contactdelete) removes it. The list is then refreshed on
    ''' the window's thread.
    ''' </summary>
    Public Sub Add_Listen()
        ' datetime_ must be exactly 14 digits; otherwise ParseExact throws, nothing is written,
        ' and the exception goes to the caller.
        Dim qso_time As Date = DateTime.ParseExact(datetime_, "yyyyMMddHHmmss", Globalization.CultureInfo.InvariantCulture)
        Using cn As New SQLiteConnection(cnString)
            cn.Open()
            Dim cmd As New SQLiteCommand(cn)
            cmd.Parameters.AddWithValue("@date_qso", datetime_)
            cmd.Parameters.AddWithValue("@callsign", call_.ToUpper)
            ' For a replace, every contact at the same date_qso is deleted first, whatever its
            ' callsign; the insert below then adds the new one.
            If status_data = 1 Then
                cmd.CommandText = "DELETE FROM qso_" & my_call_act & " WHERE date_qso = @date_qso"
                cmd.ExecuteNonQuery()
            End If
            If status_data = 2 Then
                ' A delete removes only the contact that matches both date_qso and callsign, and
                ' no insert follows.
                cmd.CommandText = "DELETE FROM qso_" & my_call_act & " WHERE date_qso = @date_qso AND callsign = @callsign"
            Else
                ' INSERT OR IGNORE skips, without an error, a row that would break a uniqueness or
                ' NOT NULL constraint of the table; operator is always stored empty.
                cmd.CommandText = "INSERT OR IGNORE INTO qso_" & my_call_act & " (date_qso, callsign, operator, band, frequency, mode, rst, my_callsign, my_rst, home_call, stx, srx, unixdate)" &
                    " VALUES (@date_qso, @callsign, '', @band, @frequency, @mode, @rst, @my_callsign, @my_rst, @home_call, @stx, @srx, @unixdate)"
                cmd.Parameters.AddWithValue("@band", band_)
                cmd.Parameters.AddWithValue("@frequency", freq_)
                cmd.Parameters.AddWithValue("@mode", mode_)
                cmd.Parameters.AddWithValue("@rst", send_)
                cmd.Parameters.AddWithValue("@my_callsign", mycall_)
                cmd.Parameters.AddWithValue("@my_rst", rcvd_)
                ' Contacts received while home_call is empty are credited to my_call_act.
                cmd.Parameters.AddWithValue("@home_call", IIf(home_call = "", my_call_act, home_call))
                cmd.Parameters.AddWithValue("@stx", sendnr_)
                cmd.Parameters.AddWithValue("@srx", rcvdnr_)
                cmd.Parameters.AddWithValue("@unixdate", TimeToUnix(qso_time))
            End If
            cmd.ExecuteNonQuery()
        End Using
        Me.BeginInvoke(Sub()
                           ' Runs on the window's thread: the end date moves forward to the new
                           ' contact's time when needed, so the search that follows includes it.
                           If DTP_akhir.Value < qso_time Then DTP_akhir.Value = qso_time
                           btnSearch.PerformClick()
                       End Sub)
    End Sub

    ''' <summary>
    ''' Maps a frequency given as text, as built in pilih_data, to a band name using inclusive
    ''' ranges tried from low to high; Val reads the number with a point as decimal separator and
    ''' ignores anything after it.
    ''' </summary>
    Function check_band(_data As String)
        If Val(_data) >= 0.136 And Val(_data) <= 0.137 Then
            Return "2190M"
        ElseIf Val(_data) >= 0.501 And Val(_data) <= 0.504 Then
            Return "560M"
        ElseIf Val(_data) >= 1.8 And Val(_data) <= 2 Then
            Return "160M"
        ElseIf Val(_data) >= 3.5 And Val(_data) <= 4 Then
            Return "80M"
        ElseIf Val(_data) >= 5.102 And Val(_data) <= 5.404 Then
            Return "60M"
        ElseIf Val(_data) >= 7 And Val(_data) <= 7.300 Then
            Return "40M"
        ElseIf Val(_data) >= 10 And Val(_data) <= 10.150 Then
            Return "30M"
        ElseIf Val(_data) >= 14 And Val(_data) <= 14.350 Then
            Return "20M"
        ElseIf Val(_data) >= 18.068 And Val(_data) <= 18.168 Then
            Return "17M"
        ElseIf Val(_data) >= 21 And Val(_data) <= 21.450 Then
            Return "15M"
        ElseIf Val(_data) >= 24.89 And Val(_data) <= 24.99 Then
            Return "12M"
        ElseIf Val(_data) >= 28 And Val(_data) <= 29.700 Then
            Return "10M"
        ElseIf Val(_data) >= 50 And Val(_data) <= 54 Then
            Return "6M"
        ElseIf Val(_data) >= 70 And Val(_data) <= 71 Then
            Return "4M"
        ElseIf Val(_data) >= 144 And Val(_data) <= 148 Then
            Return "2M"
        ElseIf Val(_data) >= 222 And Val(_data) <= 225 Then
            Return "1.25M"
        ElseIf Val(_data) >= 420 And Val(_data) <= 450 Then
            Return "70CM"
        ElseIf Val(_data) >= 902 And Val(_data) <= 928 Then
            Return "33CM"
        ElseIf Val(_data) >= 1240 And Val(_data) <= 1300 Then
            Return "23CM"
        ElseIf Val(_data) >= 2300 And Val(_data) <= 2450 Then
            Return "13CM"
        ElseIf Val(_data) >= 3300 And Val(_data) <= 3500 Then
            Return "9CM"
        ElseIf Val(_data) >= 5650 And Val(_data) <= 5925 Then
            Return "6CM"
        ElseIf Val(_data) >= 10000 And Val(_data) <= 10500 Then
            Return "3CM"
        ElseIf Val(_data) >= 24000 And Val(_data) <= 24250 Then
            Return "1.25CM"
        Else
            ' Outside every range, which includes text that Val reads as 0, the band is left
            ' empty.
            Return ""
        End If
    End Function
End Class
