Imports System.Collections.Specialized
Imports System.Data.SQLite
Imports System.IO
Imports System.Management
Imports System.Net

Module QSO_Module

    ''' <summary>
    ''' The two modes a form can be in: adding a new record or editing an existing one.
    ''' </summary>
    Enum FormState
        adStateAddMode
        adStateEditMode
    End Enum

    ''' <summary>
    ''' Day comes before month, and the time uses the 24-hour clock with seconds.
    ''' </summary>
    Public Const CustomFormat As String = "dd/MM/yyyy HH:mm:ss"
    Public app_version As String = "<BR>MyLog v1.0"

    'Stasiun dan operator
    Public my_call As String = ""
    ''' <summary>
    ''' The callsign in upper case with everything from the first slash removed. Both the database
    ''' file name and the log table name come from it.
    ''' </summary>
    Public my_call_act As String = ""
    Public my_name As String = ""
    Public home_call As String = ""
    Public startdate As Date = Today
    ''' <summary>
    ''' Every upload routine below checks this flag. It starts False, so nothing is sent until
    ''' something sets it.
    ''' </summary>
    Public konek_internet As Boolean = False
    Public directory As String = ""
    ''' <summary>
    ''' Set by load_settings. GetData and ExecNonQuery open a new connection from it on each call,
    ''' so load_settings must run before any query.
    ''' </summary>
    Public cnString As String = ""

    'Daftar QSO
    Public recordcounter As Integer
    ''' <summary>
    ''' FillListView sets num_field, field_name and record_number from the last table it shows.
    ''' </summary>
    Public num_field As Integer
    Public field_name() As String
    Public record_number As Integer

    'eQSL
    Public folder_qsl As String = ""
    Public emailFrom As String = ""
    Public emailTo As String = ""
    Public emailCc As String = ""
    Public PictHorizontal As Boolean
    Public new_jpg_file As String = ""

    'QRZ XML
    Public qrz_open As Boolean = False
    Public qrz_key As String = ""

    'Online logbook, disimpan oleh QSO_Settings
    Public hrdlog_call, hrdlog_code As String
    Public clublog_email, clublog_pass, clublog_api As String
    Public eqsl_user, eqsl_pass As String
    Public qrz_api As String
    Public tqsl_program, tqsl_location As String

    ''' <summary>
    ''' Reads the station from the settings files of the program folder and creates the log table
    ''' of the station when it is missing. Runs at start and after QSO_Settings saves.
    ''' </summary>
    Public Sub load_settings()
        ' The relative file names read below resolve against this same current folder.
        directory = CurDir()
        my_call = File.ReadAllText("my_call.txt").Trim()
        my_call_act = my_call.ToUpper
        ' For example, "yb1abc/p" becomes "YB1ABC/P" and then "YB1ABC".
        If my_call_act.IndexOf("/") > -1 Then my_call_act = my_call_act.Substring(0, my_call_act.IndexOf("/"))
        Dim operator_() As String = read_lines("MyLog_operator.txt", 2)
        my_name = operator_(0)
        home_call = operator_(1)
        ' Only the third line of the mail file is used here.
        emailCc = read_lines("MyLog_MailApps.txt", 3)(2)
        ' The file name is the base callsign plus the QsoLog extension, so portable suffixes share
        ' one database.
        cnString = "Data Source=" & Path.Combine(directory, my_call_act & ".QsoLog")
        ' The primary key on date_qso and callsign makes a second insert of the same pair fail.
        ' ExecNonQuery then returns False.
        ExecNonQuery("CREATE TABLE IF NOT EXISTS qso_" & my_call_act & " (date_qso TEXT NOT NULL, callsign TEXT NOT NULL, " &
                     "operator TEXT, band TEXT, frequency TEXT, mode TEXT, rst TEXT, my_callsign TEXT, my_rst TEXT, " &
                     "home_call TEXT, stx TEXT, srx TEXT, unixdate INTEGER, PRIMARY KEY (date_qso, callsign))")
    End Sub

    ''' <summary>The first count lines of a settings file, "" for each line it lacks.</summary>
    Public Function read_lines(ByVal file_name As String, ByVal count As Integer) As String()
        ' When count is 0 this makes an empty array, and the loop below does not run.
        Dim lines(count - 1) As String
        ' A missing file counts as having no lines, so every slot becomes "".
        Dim text() As String = If(File.Exists(file_name), File.ReadAllLines(file_name), New String() {})
        For i = 0 To count - 1
            lines(i) = If(i < text.Length, text(i).Trim(), "")
        Next
        Return lines
    End Function

    Public Sub load_key()
        ' The line order is HRDLog call and code, Club Log email, password and API key, eQSL user
        ' and password, QRZ API key, then the TQSL program path and station location.
        Dim key() As String = read_lines("MyLog_logbook.txt", 10)
        hrdlog_call = key(0)
        hrdlog_code = key(1)
        clublog_email = key(2)
        clublog_pass = key(3)
        clublog_api = key(4)
        eqsl_user = key(5)
        eqsl_pass = key(6)
        qrz_api = key(7)
        tqsl_program = key(8)
        tqsl_location = key(9)
    End Sub

    ''' <summary>
    ''' The adapter opens and closes the connection itself. A query with no rows gives an empty
    ''' table. Unlike ExecNonQuery, errors are not caught here.
    ''' </summary>
    Public Function GetData(ByVal sql As String) As DataTable
        Dim data As New DataTable
        Using cn As New SQLiteConnection(cnString)
            Using da As New SQLiteDataAdapter(sql, cn)
                da.Fill(data)
            End Using
        End Using
        Return data
    End Function

    ''' <summary>
    ''' Items are appended to lv without clearing it, and no columns are created. The first field
    ''' becomes the item text and the rest become subitems. Database nulls show as "".
    ''' </summary>
    Public Sub FillListView(ByVal lv As ListView, ByVal data As DataTable)
        num_field = data.Columns.Count
        ReDim field_name(num_field - 1)
        For i = 0 To num_field - 1
            field_name(i) = data.Columns(i).ColumnName
        Next
        For Each row As DataRow In data.Rows
            Dim item As New ListViewItem(row(0).ToString)
            For i = 1 To num_field - 1
                item.SubItems.Add(row(i).ToString)
            Next
            lv.Items.Add(item)
        Next
        ' This counts only the rows of this table, not items already in the list.
        record_number = data.Rows.Count
    End Sub

    ''' <summary>
    ''' Any failure, such as a duplicate key or a missing file, gives False and the error detail is
    ''' lost.
    ''' </summary>
    Public Function ExecNonQuery(ByVal sql As String) As Boolean
        Try
            Using cn As New SQLiteConnection(cnString)
                cn.Open()
                Using cmd As New SQLiteCommand(sql, cn)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function TimeToUnix(ByVal dteDate As Date) As Long
        ' Whole seconds since the start of 1970, with the Date used as given and not converted
        ' between time zones. 90.9 seconds gives 90. Fix rounds toward zero, so earlier dates give
        ' negative values.
        Return CLng(Fix((dteDate - New Date(1970, 1, 1)).TotalSeconds))
    End Function

    'QRZ XML: user dan password dari qsl.net, lalu login untuk mendapat session key
    Public Function Open_QRZ() As String
        ' These are reset first so that a failed login leaves no stale key behind.
        qrz_open = False
        qrz_key = ""
        Try
            Using client As New WebClient
                Dim login As String = client.DownloadString("https://www.qsl.net/solsadex/qrz.txt")
                ' The downloaded text holds user and pass tags. The login reply carries the
                ' session key in its Key tag.
                Dim answer As String = client.DownloadString("https://xmldata.qrz.com/xml/?username=" & tag_value(login, "user") & ";password=" & tag_value(login, "pass"))
                qrz_key = tag_value(answer, "Key")
            End Using
        Catch ex As Exception
        End Try
        ' Errors are swallowed above, so this flag is the only sign of whether the login worked.
        qrz_open = qrz_key <> ""
        Return qrz_key
    End Function

    Private Function tag_value(ByVal text As String, ByVal tag As String) As String
        ' Only the first opening tag and the first closing tag are found. For "<Key>abc</Key>" and
        ' tag "Key", p=0 and p2=8, so the start is 0+3+2=5 and the length is 8-0-3-2=3, which
        ' gives "abc".
        Dim p As Integer = text.IndexOf("<" & tag & ">")
        Dim p2 As Integer = text.IndexOf("</" & tag & ">")
        ' A missing tag, or a closing tag before the opening one, gives "".
        If p < 0 Or p2 < p Then Return ""
        Return text.Substring(p + tag.Length + 2, p2 - p - tag.Length - 2)
    End Function

    'Upload satu QSO; jawaban server, "" bila tidak dikirim
    Private Function post_form(ByVal url As String, ByVal fields As NameValueCollection) As String
        Try
            Using client As New WebClient
                ' The server's reply bytes are read as UTF-8 text.
                Return Text.Encoding.UTF8.GetString(client.UploadValues(url, fields))
            End Using
        Catch ex As Exception
            ' On failure the exception message is returned instead of "". Only the guards in the
            ' Upload functions return "".
            Return ex.Message
        End Try
    End Function

    Public Function Upload_hrdlog(ByVal adif As String) As String
        ' Each Upload function returns "" without any network call when the flag is off or a
        ' credential is blank.
        If Not konek_internet Or hrdlog_call = "" Or hrdlog_code = "" Then Return ""
        Return post_form("http://robot.hrdlog.net/NewEntry.aspx", New NameValueCollection From {
                         {"Callsign", hrdlog_call}, {"Code", hrdlog_code}, {"App", "MyLog"}, {"ADIFData", adif}})
    End Function

    Public Function Upload_clublog(ByVal adif As String) As String
        If Not konek_internet Or clublog_email = "" Or clublog_pass = "" Or clublog_api = "" Then Return ""
        ' Club Log gets my_call_act, the callsign without its slash suffix.
        Return post_form("https://clublog.org/realtime.php", New NameValueCollection From {
                         {"email", clublog_email}, {"password", clublog_pass}, {"callsign", my_call_act}, {"api", clublog_api}, {"adif", adif}})
    End Function

    Public Function Upload_eQSL(ByVal adif As String) As String
        If Not konek_internet Or eqsl_user = "" Or eqsl_pass = "" Then Return ""
        Return post_form("https://www.eQSL.cc/qslcard/importADIF.cfm", New NameValueCollection From {
                         {"EQSL_USER", eqsl_user}, {"EQSL_PSWD", eqsl_pass}, {"ADIFData", adif}})
    End Function

    Public Function Upload_QRZ(ByVal adif As String) As String
        If Not konek_internet Or qrz_api = "" Then Return ""
        Return post_form("https://logbook.qrz.com/api", New NameValueCollection From {
                         {"KEY", qrz_api}, {"ACTION", "INSERT"}, {"ADIF", adif}})
    End Function

    'LoTW: TQSL menandatangani dan mengirim file ADIF
    Public Sub Upload_lotw(ByVal file As String)
        ' The location and file path are quoted so that spaces survive. WaitForExit blocks the
        ' caller until TQSL ends, and launch errors are ignored.
        If Not konek_internet Or tqsl_program = "" Or tqsl_location = "" Then Exit Sub
        Try
            Process.Start(tqsl_program, "-d -u -a compliant -x -l """ & tqsl_location & """ """ & file & """").WaitForExit()
        Catch ex As Exception
        End Try
    End Sub

    'ID perangkat keras dari WMI; Mono tidak punya WMI, di sana ID mesin ini yang dipakai
    Private Function wmi_value(ByVal query As String, ByVal field As String) As String
        Try
            For Each mo As ManagementObject In New ManagementObjectSearcher(query).Get()
                ' This returns the first non-empty value among the results. If there is none, or
                ' WMI fails, it falls back to the machine-id file and then to the machine name.
                If mo(field) IsNot Nothing AndAlso mo(field).ToString.Trim <> "" Then Return mo(field).ToString.Trim
            Next
        Catch ex As Exception
        End Try
        If File.Exists("/etc/machine-id") Then Return File.ReadAllText("/etc/machine-id").Trim()
        Return Environment.MachineName
    End Function

    Public Function GetProcessorId() As String
        Return wmi_value("SELECT ProcessorId FROM Win32_Processor", "ProcessorId")
    End Function

    Public Function GetMotherBoardID() As String
        Return wmi_value("SELECT SerialNumber FROM Win32_BaseBoard", "SerialNumber")
    End Function

    Public Function GetVolumeSerial(ByVal drive As String) As String
        ' Expects a bare drive letter: "C" becomes DeviceID 'C:'.
        Return wmi_value("SELECT VolumeSerialNumber FROM Win32_LogicalDisk WHERE DeviceID = '" & drive & ":'", "VolumeSerialNumber")
    End Function

End Module
