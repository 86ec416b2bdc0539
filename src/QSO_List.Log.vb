' Shows the QSO rows of the current station's qso_ table in a ListView, and from there opens edit,
' add, settings and file dialogs and builds ADIF, CSV and printed output. Load and btnSearch_Click
' write the query text into the shared field sSql, and FillList runs it and rebuilds the list, its
' columns and the sort-field choices. The ADIF, CSV and print routines then read rows by sub-item
' position, so they depend on the column order that SELECT * returns. The ADIF loop and the page
' handler share recordcounter, and each resets it to zero before use. Child forms open modally
' while this form is hidden, and the list is refilled afterwards where the child may have changed
' rows.
Imports System.Data.SQLite
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing
Imports MessagingToolkit.QRCode.Codec
Imports MessagingToolkit.QRCode.Codec.Data
Imports System.Net.Sockets
Imports System.Data.OleDb


Partial Public Class QSO_List
    Inherits System.Windows.Forms.Form

    Private Sub QSO_List_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Location = New Point(0, 0)
        Me.DTP_Awal.CustomFormat = QSO_Module.CustomFormat
        Me.DTP_akhir.CustomFormat = QSO_Module.CustomFormat
        ' The time of last write of MyLog.exe is read relative to the working directory.
        LblInstall.Text = File.GetLastWriteTime("MyLog.exe").ToString("dd-MM-yyyy HH:mm")
        TxtOperator.Text = QSO_Module.home_call

        Timer1.Start()


        folder_format = "yyyyMMdd01"
        ' In the pattern "yyyyMMdd01" the trailing 01 is literal text, so the folder name is the
        ' current UTC date followed by 01.
        TxtFolderQSL.Text = Format(System.DateTime.Now.ToUniversalTime, folder_format)

        PctQSL.Visible = False

        DTP_Awal.Value = QSO_Module.startdate
        DTP_akhir.Value = CDate(Microsoft.VisualBasic.Left(QSO_Module.startdate.ToString, 10) & " 23:59:59")
        DTP_akhir.Value = Now
        ' date_qso is compared as text in yyyyMMddHHmmss form: fixed width with the year first, so
        ' text order matches time order and BETWEEN selects the picker range.
        Dim sFilterDate As String = "(date_qso BETWEEN '" + Format(DTP_Awal.Value, "yyyyMMddHHmmss") + "' AND '" + Format(DTP_akhir.Value, "yyyyMMddHHmmss") + "' )"


        LoadPictures()

        ' On the first run for a call sign, the address dialog is shown modally before the list
        ' loads.
        If Not System.IO.File.Exists(QSO_Module.my_call_act + "_alamat.txt") Then
            QSO_MyAddress.ShowDialog()
        End If

        ListAvailablePrinters()

        BtnCall.Text = QSO_Module.my_call

        ' Newest QSO first; FillList runs whatever sSql holds.
        sSql = "SELECT * From qso_" + QSO_Module.my_call_act + " WHERE " + sFilterDate + "ORDER BY date_qso DESC ;"
        FillList()
    End Sub

    Private Sub lvList_MouseUp(sender As Object, e As MouseEventArgs) Handles lvList.MouseUp

        Dim dataQSO As QSO_Data
        Dim s_datetime As String
        Dim s_callsign As String

        If lvList.Items.Count = 0 Then
            ' Exit if there's nothing in the listview
            Exit Sub
        End If

        Dim iItem As ListViewItem

        If e.Button = MouseButtons.Left Then

            s_datetime = ""
            s_callsign = ""

            For Each iItem In lvList.SelectedItems
                s_datetime = iItem.Text
                s_callsign = lvList.SelectedItems(0).SubItems(1).Text
            Next

            ' The default instance is used here, and it is set to Nothing at the end so the next
            ' click gets a fresh form.
            dataQSO = My.Forms.QSO_Data
            dataQSO.State = QSO_Module.FormState.adStateEditMode
            dataQSO.date_qso = s_datetime
            dataQSO.s_callsign = s_callsign
            ' The form is hidden while the dialog runs, then the list is refilled because the edit
            ' may have changed the row, and the check box copies konek_internet again.
            Me.Hide()
            dataQSO.ShowDialog()
            Me.Show()
            FillList()
            ChkInternet.Checked = QSO_Module.konek_internet
            dataQSO = Nothing
            My.Forms.QSO_Data = Nothing

        ElseIf e.Button = MouseButtons.Right Then
            delete_log()
        End If

    End Sub

    Private Sub QSO_List_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' A minimized window is skipped, since its size would otherwise be forced up to the
        ' minimum; the list keeps a 40-pixel side margin and 300 pixels for the other controls.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        If Me.Width < 550 Then Me.Width = 550
        If Me.Height < 250 Then Me.Height = 250
        lvList.Height = (Me.Height) - 300
        lvList.Width = (Me.Width) - 40
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim qsoData As QSO_Data
        ' Adding uses a new instance, not the default My.Forms one, so it does not share state
        ' with the edit dialog.
        qsoData = New QSO_Data
        qsoData.State = QSO_Module.FormState.adStateAddMode
        Me.Hide()
        qsoData.ShowDialog()
        Me.Show()
        FillList()

        ChkInternet.Checked = QSO_Module.konek_internet

    End Sub


    Private Sub delete_log()
        Dim s_datetime As String
        Dim s_callsign As String
        Dim iItem As ListViewItem

        s_datetime = ""

        For Each iItem In lvList.SelectedItems
            s_datetime = iItem.Text
        Next
        ' The count check comes after the loop, so with nothing selected s_datetime stays empty
        ' and the method leaves before SelectedItems(0) is read.
        If lvList.SelectedItems.Count = 0 Then
            MsgBox("Please select record to delete.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        s_callsign = lvList.SelectedItems(0).SubItems(1).Text

        If MsgBox("Delete QSO with " & s_callsign, MsgBoxStyle.OkCancel, "Delete QSO") = MsgBoxResult.Ok Then
            If s_datetime <> "" Then
                ' The delete matches date_qso and callsign, the row's key, so another QSO at
                ' the same time stays.
                Dim errmsg As Boolean = QSO_Module.ExecNonQuery("DELETE FROM  qso_" & QSO_Module.my_call_act & "  WHERE date_qso= '" & s_datetime.Replace("'", "''") & "' AND callsign = '" & s_callsign.Replace("'", "''") & "'")
                If errmsg = "True" Then
                    MsgBox("Record is deleted.", MsgBoxStyle.Information)
                    FillList()
                Else
                    MsgBox(errmsg)
                End If
            Else
                MsgBox("Please select record to delete.", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    Private Sub BtnCreateADIF_Click(sender As Object, e As EventArgs) Handles BtnCreateADIF.Click

        QSO_Module.load_key()

        recordcounter = 0

        Dim numRows As Integer = lvList.Items.Count


        ' CreateDirectory has no effect if the directory already exists.
        My.Computer.FileSystem.CreateDirectory(QSO_Module.my_call_act + "_ADIF")

        Dim str As String
        Dim data As String
        ' The file name carries the time to the second, so each export normally creates a new file
        ' even though the writer opens in append mode.
        Dim filename As String = QSO_Module.my_call_act + "-MyLog-" + Format(Now, "yyyyMMdd_HHmmss") + ".adi"

        Dim sw As New StreamWriter(QSO_Module.my_call_act + "_ADIF\" + filename, True)


        ' Text before <EOH> is free header text; each tag gives its value length, as in
        ' <PROGRAMID:9>MyLogApps, where 9 is the length of "MyLogApps".
        data = "ADIF Export from MyLog v[1.0]" & vbCrLf
        data = data + "log-admin@mail.example" & vbCrLf
        data = data + "http://www.qrz.com/db/n0call" & vbCrLf
        data = data + "File generated on " + Now.ToString + vbCrLf
        data = data + "<ADIF_VER:5>3.1.0" & vbCrLf
        data = data + "<PROGRAMID:9>MyLogApps" & vbCrLf
        data = data + "<PROGRAMVERSION:3>1.0" & vbCrLf
        data = data + "<EOH>" & vbCrLf

        Dim sModeCode As String
        Dim sQSO_Date As String
        Dim sTime_ON As String
        Dim sBand As String
        Dim sFreq As String
        Dim sMode As String
        Dim sRST_Sent As String
        Dim sRST_Rcvd As String
        Dim sStation_Callsign As String
        Dim sOperator As String
        Dim sCallsign As String
        Dim sSrx As String
        Dim sStx As String


        sw.Write(data)
        sw.WriteLine()

        While (numRows > recordcounter)
            str = ""

            ' Sub-item 0 holds date_qso as 14 digits: the first 8 become QSO_DATE and the next 6
            ' become TIME_ON. A shorter value makes Substring throw.
            sQSO_Date = lvList.Items(recordcounter).SubItems(0).Text.Substring(0, 8)
            sTime_ON = lvList.Items(recordcounter).SubItems(0).Text.Substring(8, 6)
            sCallsign = lvList.Items(recordcounter).SubItems(1).Text
            ' Fixed positions: 3 band, 4 frequency, 5 mode, 6 RST sent, 7 station callsign, 8 RST
            ' received, 9 operator, 10 STX, 11 SRX.
            sBand = lvList.Items(recordcounter).SubItems(3).Text
            sFreq = lvList.Items(recordcounter).SubItems(4).Text
            sMode = lvList.Items(recordcounter).SubItems(5).Text
            If sMode = "RTTY" Then
                sModeCode = "RY"
            ElseIf sMode = "SSB" Then
                sModeCode = "PH"
            ElseIf sMode = "CW" Then
                sModeCode = "CW"
            ElseIf sMode = "DIGITALVOICE" Then
                sModeCode = "FM"
            Else
                sModeCode = "DG"
            End If

            sRST_Rcvd = lvList.Items(recordcounter).SubItems(8).Text
            sRST_Sent = lvList.Items(recordcounter).SubItems(6).Text
            sStation_Callsign = lvList.Items(recordcounter).SubItems(7).Text
            sOperator = lvList.Items(recordcounter).SubItems(9).Text
            sStx = lvList.Items(recordcounter).SubItems(10).Text
            sSrx = lvList.Items(recordcounter).SubItems(11).Text


            ' Each field is written as <NAME:n>value, where n is the value's String.Length, so a
            ' 6-character callsign gives <CALL:6>.
            str = "<CALL:" & sCallsign.Length & ">" & sCallsign & " "
            str = str + "<QSO_DATE:8>" + sQSO_Date + " "
            str = str + "<TIME_ON:6>" + sTime_ON + " "
            str = str + "<BAND:" & sBand.Length & ">" & sBand & " "
            str = str + "<FREQ:" & sFreq.Length & ">" & sFreq & " "
            str = str + "<MODE:" & sMode.Length & ">" & sMode & " "
            str = str + "<RST_SENT:" & sRST_Sent.Length & ">" & sRST_Sent & " "
            str = str + "<RST_RCVD:" & sRST_Rcvd.Length & ">" & sRST_Rcvd & " "
            str = str + "<STX:" & sStx.Length & ">" & sStx & " "
            str = str + "<SRX:" & sSrx.Length & ">" & sSrx & " "
            str = str + "<STATION_CALLSIGN:" & sStation_Callsign.Length & ">" & sStation_Callsign & " "
            str = str + "<OPERATOR:" & sOperator.Length & ">" & sOperator & " "
            str = str + "<COMMENT:9>MyLogApps"

            str = str + "<EOR>"

            ' Each finished record string goes to the upload routines one at a time before it is
            ' written to the file.
            Upload_hrdlog(str) 'HRDLOG
            Upload_clublog(str) 'CLUBLOG
            Upload_eQSL(str)
            Upload_QRZ(str) 'QRZ

            sw.Write(str)
            sw.WriteLine()


            recordcounter = recordcounter + 1

        End While

        ' Closing flushes the file before its path is passed on.
        sw.Close()
        ' LotW gets the file path instead of a record string, once the file is complete.
        Upload_lotw(QSO_Module.my_call_act + "_ADIF\" + filename)

        ChkInternet.Checked = QSO_Module.konek_internet

        MsgBox(filename + " sudah terbentuk di folder /" + QSO_Module.my_call_act + "_ADIF")

    End Sub

    Private Sub CboPicture_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboPicture.SelectedIndexChanged
        Dim iWidth As Integer
        Dim iHeight As Integer

        iHeight = 210
        ' Files whose names start with "v_" are shown 160 wide and all others 322 wide, at a fixed
        ' height of 210.
        iWidth = IIf(Microsoft.VisualBasic.Left(CboPicture.SelectedItem, 2) = "v_", 160, 322)

        PictQSL.Height = iHeight
        PictQSL.Width = iWidth
        ' Read from a copy in memory, so the picture file is not held open.
        PictQSL.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(CboPicture.SelectedItem)))
    End Sub

    Private Sub BtnFileMgmt_Click(sender As Object, e As EventArgs) Handles BtnFileMgmt.Click
        ' The folder name is passed through QSO_Module, and the pictures are reloaded afterwards
        ' because files may have changed.
        QSO_Module.folder_qsl = TxtFolderQSL.Text
        Me.Hide()
        QSO_FileMgmt.ShowDialog()
        Me.Show()
        LoadPictures()

    End Sub

    Private Sub FillList()
        ' Rebuilds the list from sSql: Clear removes both items and columns, then the rows are
        ' loaded and the headers are rebuilt from field_name and num_field.
        Dim iCount As Integer


        With lvList
            CboSortOrder.Items.Clear()

            .Clear()


            .View = View.Details
            .FullRowSelect = True ':Select the item and subitems when selection is made
            .GridLines = True


            FillListView(lvList, GetData(sSql))
            For iCount = 0 To num_field - 1
                If iCount = 0 Then
                    .Columns.Add(field_name(iCount), 100)
                ElseIf iCount = 2 Then
                    .Columns.Add(field_name(iCount), 200)
                Else
                    .Columns.Add(field_name(iCount), 100)
                End If
                CboSortOrder.Items.Add(field_name(iCount))
            Next
            ' The first field becomes the default sort key for the next search; with no fields,
            ' Items(0) throws.
            CboSortOrder.Text = CboSortOrder.Items(0).ToString
            CboSortOrder.SelectedIndex = 0

        End With
    End Sub

    Private Sub BtnEmail_Click(sender As Object, e As EventArgs) Handles BtnEmail.Click
        Me.Hide()
        QSO_Email.ShowDialog()
        Me.Show()
    End Sub


    Private Sub BtnCSV_Click(sender As Object, e As EventArgs) Handles BtnCSV.Click
        Dim savFileDlg As New SaveFileDialog
        savFileDlg.Filter = "CSV files (*.CSV)|*.csv"
        savFileDlg.FilterIndex = 1
        savFileDlg.RestoreDirectory = True
        My.Computer.FileSystem.CreateDirectory("CSV")
        ' The default name sits under QSO_Module.directory\CSV, while CreateDirectory makes "CSV"
        ' relative to the working directory. The pattern hh gives a 12-hour clock hour.
        savFileDlg.FileName = QSO_Module.directory + "\CSV\" + TxtOperator.Text + "-CSV-" + Format(System.DateTime.Now, "yyyyMMdd_hhmmss") + "_QSO"
        If savFileDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If ExportListViewToCSV(savFileDlg.FileName, lvList) = True Then
                MsgBox("Exported to " + savFileDlg.FileName.ToString)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the list as CSV with every field quoted and inner quotes doubled, then adds three
    ''' spreadsheet helper columns. Any exception is shown and returns False.
    ''' </summary>
    Public Function ExportListViewToCSV(ByVal filename As String, ByVal lv As ListView) As Boolean
        Dim iSumDiff As Integer = 0
        Dim fnormal As String
        Dim normal As String
        Dim iTotItem As Integer
        ' Row 1 of the sheet is the header, so the data fills rows 2 to Items.Count + 1, and
        ' iTotItem is the last of them.
        iTotItem = lvList.Items.Count + 1
        ' The mode check looks at the second row only (index 1). With one row or none, the plain
        ' /20 formula is used.
        fnormal = IIf(lvList.Items.Count > 1 AndAlso lvList.Items(1).SubItems(5).ToString.IndexOf("FT") > -1, "FT", "")
        If fnormal = "FT" Then
            ' Semicolons serve as formula argument separators. The X is later replaced by the
            ' sheet row number.
            normal = "+NX / (If(ISNUMBER(SEARCH(""FT8"";F3));60;30))"
        Else
            normal = "+NX/20"
        End If

        Dim writer As IO.StreamWriter = Nothing
        Try
            writer = New IO.StreamWriter(filename)
            Dim count As Integer
            Dim col As Integer

            For col = 0 To lvList.Columns.Count - 1
                writer.Write("""" & lvList.Columns(col).Text.Replace("""", """""") & """,")
            Next
            writer.Write("""" & "Second_Diff" & """,")
            writer.Write("""" & "Normal_factor" & """,")
            writer.Write("""" & "Err_count" & """,")

            writer.WriteLine()
            For count = 0 To lvList.Items.Count - 1
                For col = 0 To lvList.Columns.Count - 1
                    writer.Write("""" & lvList.Items(count).SubItems(col).Text.Replace("""", """""") & """,")

                Next
                Dim iSecond As Integer
                ' Second_Diff is the numeric value of the last column minus the previous row's
                ' value. For example, 100 then 160 gives 60. When the previous value is 0, as on
                ' the first row, 0 is written. Val reads text that is not a number as 0.
                iSecond = Val(lvList.Items(count).SubItems(lvList.Columns.Count - 1).Text)
                iSecond = IIf(iSumDiff > 0, iSecond - iSumDiff, 0)

                writer.Write("""" & iSecond & """,")


                ' Only the first data row carries the COUNTIF, written without quotes so the sheet
                ' reads it as a formula. With 10 rows, iTotItem is 11, giving O3:O11, which leaves
                ' out the first data row.
                If count = 0 Then
                    writer.Write("""" & """,")
                    writer.Write("=COUNTIF(O3:O" & iTotItem & ";""<1"")")
                End If
                If count > 0 Then
                    ' On later rows, X becomes the sheet row: count 1 is row 3, so "+NX/20"
                    ' becomes "+N3/20".
                    Dim fFinalNormal As String = normal.Replace("X", count + 2)
                    writer.Write("""" & fFinalNormal & """")
                End If

                iSumDiff = Val(lvList.Items(count).SubItems(lvList.Columns.Count - 1).Text)

                writer.WriteLine()


            Next
            writer.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return False
        Finally
            ' A second Close after the one in Try has no further effect, and True is returned only
            ' when no exception was caught.
            If writer IsNot Nothing Then writer.Close()
        End Try
        Return True
    End Function

    Private Sub BtnSetting_Click(sender As Object, e As EventArgs) Handles BtnSetting.Click
        Me.Hide()
        QSO_Settings.ShowDialog()
        Me.Show()
        ' Setting may have switched the station: the list turns to its log.
        BtnCall.Text = QSO_Module.my_call
        TxtOperator.Text = QSO_Module.home_call
        ' The search handler rebuilds sSql for the possibly changed station and refills the list.
        btnSearch_Click(sender, e)
    End Sub

    Private Sub ChkListening_CheckedChanged(sender As Object, e As EventArgs) Handles ChkListening.CheckedChanged
        If ChkListening.Checked = True Then
            ' Opens a UdpClient on SocketNO and starts ReceiveMessages on its own thread. A
            ' failure, such as the port already in use, is appended to real_data instead of being
            ' shown.
            Try
                SocketNO = 12060

                receivingUdpClient = New UdpClient(SocketNO)

                Me.ThreadReceive = (New System.Threading.Thread(AddressOf Me.ReceiveMessages))
                Me.ThreadReceive.Start()

            Catch ex As Exception
                real_data = real_data + vbNewLine + ex.Message
            End Try


        Else

            ChkListening.ForeColor = Color.Black

            ' Closing the port ends the waiting Receive, so the port is free for the next check.
            Dim udpClient As UdpClient = receivingUdpClient
            receivingUdpClient = Nothing
            If udpClient IsNot Nothing Then udpClient.Close()

            ' The thread is aborted and cleared only when it is still running.
            If (Not (Me.ThreadReceive) Is Nothing) Then
                If (Me.ThreadReceive.IsAlive = True) Then
                    Me.ThreadReceive.Abort()
                    Me.ThreadReceive = Nothing
                End If
            End If
        End If
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click


        Dim sFilterRec As String
        sFilterRec = ""


        If TxtCallsign.Text <> "" Then
            If sFilterRec <> "" Then
                sFilterRec = sFilterRec & " And "
            End If
            sFilterRec = sFilterRec + "(callsign Like '%" + TxtCallsign.Text.Replace("'", "''") + "%'  )  "
        End If

        If TxtOperator.Text <> "" Then
            If sFilterRec <> "" Then
                sFilterRec = sFilterRec & " AND "
            End If
            sFilterRec = sFilterRec + "(home_call Like '%" + TxtOperator.Text.Replace("'", "''") + "%'  )  "
        End If

        If sFilterRec <> "" Then
            sFilterRec = sFilterRec & " AND "
        End If


        sFilterRec = sFilterRec + "(date_qso BETWEEN '" + Format(DTP_Awal.Value, "yyyyMMddHHmmss") + "' AND '" + Format(DTP_akhir.Value, "yyyyMMddHHmmss") + "' )"

        If CboMode.Text <> "" Then
            If sFilterRec <> "" Then
                sFilterRec = sFilterRec & " AND "
            End If
            sFilterRec = sFilterRec + "(mode LIKE '%" + CboMode.Text.Replace("'", "''") + "%' )"
        End If

        If CboFrekuensi.Text <> "" Then
            If sFilterRec <> "" Then
                sFilterRec = sFilterRec & " AND "
            End If
            sFilterRec = sFilterRec + "(frequency LIKE '" + CboFrekuensi.Text.Replace("'", "''") + "%' )"
        End If

        If sFilterRec <> "" Then
            ' When audit is set, band becomes the first sort key, ahead of the field chosen in
            ' CboSortOrder.
            If audit = True Then
                sSql = "SELECT * FROM qso_" & QSO_Module.my_call_act & " WHERE " & sFilterRec & " ORDER BY band " & CboSort2Asc.Text & ", " & CboSortOrder.Text & " " & CboSort1Asc.Text & ";"
            Else
                sSql = "SELECT * FROM qso_" & QSO_Module.my_call_act & " WHERE " & sFilterRec & " ORDER BY " & CboSortOrder.Text & " " & CboSort1Asc.Text & ";"
            End If
        Else
            sSql = "SELECT * FROM qso_" & QSO_Module.my_call_act & " ORDER BY " & CboSortOrder.Text & " " & CboSort1Asc.Text & ";"
        End If
        FillList()

        ' record_number is read after FillList, so the label shows the count for the new query.
        LblRecnum.Text = QSO_Module.record_number & " record(s)"

        ' The callsign box is cleared, so a later search, such as the one after settings, drops
        ' that filter.
        TxtCallsign.Text = ""

    End Sub

    Private Sub BtnSettings_Click(sender As Object, e As EventArgs) Handles BtnSettings.Click
        Dim strkey As String
        ' Creates an empty MyLog_key.txt if it is missing, so ReadAllText does not throw.
        If Not System.IO.File.Exists("MyLog_key.txt") Then
            Dim writer As New IO.StreamWriter("MyLog_key.txt")
            writer.Close()
        End If
        strkey = System.IO.File.ReadAllText("MyLog_key.txt")

        strkey = strkey.Replace(vbCrLf, "")

        Me.Hide()
        QSO_Premium.ShowDialog()
        Me.Show()

        LoadPictures()
    End Sub

    Private Sub BtnPrint_Click(sender As Object, e As EventArgs) Handles BtnPrint.Click
        ' recordcounter is reset so the preview starts at the first row; PD_PrintPage advances it
        ' page by page.
        recordcounter = 0
        Try
            '----------------------------------- Call this code when you want to print ---- 
            Dim pd As New PrintDocument()
            ' The printer chosen in LstPrinter, which ListAvailablePrinters fills at load, is
            ' used.
            pd.PrinterSettings.PrinterName = LstPrinter.SelectedItem
            '----------------------------------- Call this code when you want to print --- 
            AddHandler pd.PrintPage, AddressOf PD_PrintPage
            pd.DefaultPageSettings.Landscape = False

            PrintPreviewDialog1.Document = pd
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized
            PrintPreviewDialog1.PrintPreviewControl.Zoom = 1.5
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MessageBox.Show("Sorry--there is a problem printing", ex.ToString)
        End Try
    End Sub

    'multiple pages -----------------------------------------------------
    Private Sub PD_PrintPage(ByVal sender As System.Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        '   -- Print one page in the report
        '      .Graphics holds the paper's surface
        '      .HasMorePages property tells when done
        Dim rowsPerPage As Integer = 75
        ' Prints up to 75 rows per page, starting at y 83 and moving down by FontHeight each row.
        ' HasMorePages stays True while rows remain. When the rows run out, the end marker is
        ' drawn and recordcounter goes back to 0, so a second render from the preview starts over.
        ' If a page ends exactly on the last row, the next page holds only the end marker.
        Dim rowCounter As Single = 0.0F
        Dim textRowsCounter As Integer = 0
        Dim textFont As Font
        Dim str As String
        textFont = New Font("Arial", 10)
        rowCounter = 83
        Dim StrFormat1 As New StringFormat()
        StrFormat1.Alignment = StringAlignment.Far

        While textRowsCounter < rowsPerPage
            If recordcounter = lvList.Items.Count Then
                rowCounter = rowCounter + Me.FontHeight
                ev.Graphics.DrawString("___End Of Report___", Me.Font, Brushes.Black, 300, rowCounter)
                rowCounter = rowCounter + (Me.FontHeight * 3)

                recordcounter = 0
                ev.HasMorePages = False
                Exit While
            End If

            ev.HasMorePages = True

            str = (recordcounter + 1).ToString()
            ' PadLeft takes a total width: "12" is padded to 5 characters, as "   12.", and "1" is
            ' padded to 6.
            ev.Graphics.DrawString((str.PadLeft(7 - Len(str))) + ".", textFont, Brushes.Black, 20, rowCounter)


            str = lvList.Items(recordcounter).SubItems(3).Text
            ' With Far alignment the text ends at the given x, so the band and frequency columns
            ' line up on the right.
            ev.Graphics.DrawString(str, textFont, Brushes.Black, 100, rowCounter, StrFormat1)

            str = lvList.Items(recordcounter).SubItems(4).Text
            ev.Graphics.DrawString(str, textFont, Brushes.Black, 155, rowCounter, StrFormat1)
            str = lvList.Items(recordcounter).SubItems(5).Text
            ev.Graphics.DrawString(str, textFont, Brushes.Black, 160, rowCounter)

            str = lvList.Items(recordcounter).SubItems(0).Text
            ' Turns yyyyMMddHHmmss into dd/MM/yyyy HH:mm:ss; a value shorter than 14 characters
            ' throws.
            str = str.Substring(6, 2) + "/" + str.Substring(4, 2) + "/" + str.Substring(0, 4) + " " + str.Substring(8, 2) + ":" + str.Substring(10, 2) + ":" + str.Substring(12, 2)
            ev.Graphics.DrawString(str, textFont, Brushes.Black, 220, rowCounter)


            str = lvList.Items(recordcounter).SubItems(1).Text
            ev.Graphics.DrawString(str, textFont, Brushes.Black, 355, rowCounter)

            str = lvList.Items(recordcounter).SubItems(6).Text
            ev.Graphics.DrawString(str, textFont, Brushes.Black, 700, rowCounter, StrFormat1)

            str = lvList.Items(recordcounter).SubItems(8).Text
            ev.Graphics.DrawString(str, textFont, Brushes.Black, 765, rowCounter, StrFormat1)
            str = lvList.Items(recordcounter).SubItems(2).Text
            ev.Graphics.DrawString(str, textFont, Brushes.Black, 450, rowCounter)


            rowCounter = rowCounter + Me.FontHeight


            textRowsCounter += 1


            recordcounter = recordcounter + 1

        End While
        ' The frame, title, optional logo and column captions are drawn after the rows, on every
        ' page. Using releases the logo file after drawing.
        Dim pen As New Pen(Color.Black, 1.0F)
        Dim pen1 As New Pen(Color.Blue, 1.0F)
        ev.Graphics.DrawRectangle(pen, 5, 10, 800, 37)
        ev.Graphics.DrawRectangle(pen1, 5, 78, 800, 1000)
        rowCounter = 15
        ev.Graphics.DrawString(QSO_Module.my_call & " - Data QSO", New Font(Me.Font.Name, 20, FontStyle.Bold), Brushes.Black, 30, rowCounter)
        rowCounter = 49.0
        If System.IO.File.Exists("ORARI.JPG") Then
            Using logo As Image = Image.FromFile("ORARI.JPG")
                ev.Graphics.DrawImage(logo, 720, 15, 50, 100)
            End Using
        End If

        ev.Graphics.DrawString("Band", textFont, Brushes.Black, 60, rowCounter)
        ev.Graphics.DrawString("Freq", textFont, Brushes.Black, 115, rowCounter)
        ev.Graphics.DrawString("Mode", textFont, Brushes.Black, 160, rowCounter)
        ev.Graphics.DrawString("Date/Time", textFont, Brushes.Black, 220, rowCounter)
        ev.Graphics.DrawString("Call", textFont, Brushes.Black, 355, rowCounter)
        ev.Graphics.DrawString("Operator", textFont, Brushes.Black, 450, rowCounter)
        ev.Graphics.DrawString("RST", textFont, Brushes.Black, 700, rowCounter)
    End Sub

    '-- helper Sub for printing
    Private Sub ListAvailablePrinters()
        ' Lists every installed printer and preselects the default printer, which a new
        ' PrintDocument reports.
        LstPrinter.Items.Clear()
        For Each s As String In Drawing.Printing.PrinterSettings.InstalledPrinters
            LstPrinter.Items.Add(s)
        Next

        Dim pd As New PrintDocument()
        LstPrinter.SelectedItem = pd.DefaultPageSettings.PrinterSettings.PrinterName
    End Sub
End Class
