Imports System.IO
Imports System.Drawing.Printing
Imports System.Threading
Imports System.Net


Partial Public Class QSO_List
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the shared recordcounter so the labels start from the first listed QSO. PD_PrintLabel
    ''' moves it forward page by page and sets it back to 0 when the list ends.
    ''' </summary>
    Private Sub BtnLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLabel.Click
        recordcounter = 0
        Try
            ' PaperSize takes hundredths of an inch, so this page is 5 by 9 inches, whatever the
            ' "A5" label says.
            Dim PLabel As New PaperSize("A5", 500, 900)
            Dim PDLabel As New PrintDocument
            PDLabel.PrinterSettings.PrinterName = LstPrinter.SelectedItem
            PDLabel.DefaultPageSettings.PaperSize = PLabel
            ' With zero margins and OriginAtMargins set, drawing coordinates start at the paper's
            ' top-left corner.
            PDLabel.OriginAtMargins = True
            PDLabel.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
            PDLabel.DefaultPageSettings.Landscape = True
            AddHandler PDLabel.PrintPage, AddressOf Me.PD_PrintLabel
            ' This later assignment wins, so the label page is laid out in portrait.
            PDLabel.DefaultPageSettings.Landscape = False
            PrintPreviewDialog1.Document = PDLabel
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized
            PrintPreviewDialog1.PrintPreviewControl.Zoom = 1.5
            ' The preview raises PrintPage once per page, calling PD_PrintLabel until it sets
            ' HasMorePages to False. Errors raised while setting up or showing the preview go to
            ' the message box below.
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MessageBox.Show("Sorry--there is a problem printing", ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Draws up to five labels on each page. Each label is a stack of rows: the header callsign,
    ''' band, frequency, mode, date and time, then the row's callsign, with three blank rows before
    ''' and after. ToprintQty and LabelTop both grow by 12 font rows per label, so ToprintQty tracks
    ''' how much of the page is used. With the limit of 55, four labels reach 48, the fifth starts
    ''' because 48 &lt; 55 and ends at 60, and the loop stops.
    ''' </summary>
    Private Sub PD_PrintLabel(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim CPrinterHeight As Single = 55
        Dim LabelTop As Single = 0
        Dim ToprintQty As Integer = 0

        Dim fB As New Font("Arial", 10)
        LabelTop = 5

        ' Only with Internet on does this log in to the QRZ XML service and keep the session key
        ' in My_key. It also refreshes actualcall. With Internet off, actualcall keeps whatever
        ' value it already had.
        If ChkInternet.Checked Then
            ' Qrz_ada is cleared here and never set again in this method.
            Qrz_ada = False

            'Setting QRZ SQL Web Service


            Dim Pos As Long
            Dim Website As String = "https://www.qsl.net/solsadex"
            Dim request1 As WebRequest = WebRequest.Create(Website + "/qrz.txt")
            Dim response1 As HttpWebResponse
            Try
                ' If the settings file can't be fetched, the whole page handler returns before
                ' drawing anything. HasMorePages is then still False, so the preview stops with an
                ' empty page.
                response1 = request1.GetResponse()
            Catch
                Exit Sub
            End Try
            Dim dataStream1 As Stream = response1.GetResponseStream()
            Dim reader1 As New StreamReader(dataStream1)
            Dim responseFromServer1 As String = reader1.ReadToEnd()
            response1.Close()
            Dim user As String
            Dim pass As String
            Dim RSearch As String
            Dim REndSearch As String
            Dim iLength As Integer

            ' actualcall comes from the search box, not from a list row, so every label on the
            ' page shows the same header callsign.
            actualcall = TxtCallsign.Text
            Dim n2 As Integer = actualcall.IndexOf("/")
            ' A portable suffix is cut off, so "AB1CD/P" becomes "AB1CD".
            If n2 > -1 Then
                actualcall = actualcall.Substring(0, n2)
            End If

            RSearch = "<user>"
            REndSearch = "</user"
            Pos = responseFromServer1.IndexOf(RSearch)
            iLength = responseFromServer1.IndexOf(REndSearch)
            ' The length runs 6 characters past the closing tag's start, taking "</user" in as
            ' well, and the Replace then removes it. For "<user>abc</user>", Pos is 0 and iLength
            ' is 9, so Substring(6, 9) gives "abc</user", which becomes "abc". Both tags must be
            ' present, or Substring throws.
            user = responseFromServer1.Substring(CInt(Pos + 6), CInt(iLength - Pos))
            user = user.Replace("</user", "")
            RSearch = "<pass>"
            REndSearch = "</pass"
            Pos = responseFromServer1.IndexOf(RSearch)
            iLength = responseFromServer1.IndexOf(REndSearch)
            ' Same tag-cutting trick as for user, with the 6-character "<pass>" and "</pass".
            pass = responseFromServer1.Substring(CInt(Pos + 6), CInt(iLength - Pos))
            pass = pass.Replace("</pass", "")

            ' The login reply is XML whose Key element holds the session key. A failed request
            ' here throws out of the page handler.
            Dim request As WebRequest = WebRequest.Create("https://xmldata.qrz.com/xml/?username=" + user + ";password=" + pass)
            Dim response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
            Dim dataStream As Stream = response.GetResponseStream()
            Dim reader As New StreamReader(dataStream)
            Dim responseFromServer As String = reader.ReadToEnd()
            response.Close()

            RSearch = "<Key>"
            REndSearch = "</Key"
            Pos = responseFromServer.IndexOf(RSearch)
            iLength = responseFromServer.IndexOf(REndSearch)
            ' "<Key>" and "</Key" are both 5 characters long, so the same overshoot-and-Replace
            ' trick leaves only the key text.
            My_key = responseFromServer.Substring(CInt(Pos + 5), CInt(iLength - Pos))
            My_key = My_key.Replace("</Key", "")
        End If


        Dim s As String
        While ToprintQty < CPrinterHeight
            ' Reaching the end resets the shared counter so a later print from the preview starts
            ' again at the first QSO.
            If recordcounter = lvList.Items.Count Then
                recordcounter = 0
                ev.HasMorePages = False
                Exit While
            Else
                ev.HasMorePages = True
            End If
            ' Three blank font rows go before each label. The header row below counts 4 units in
            ' ToprintQty to cover them.
            LabelTop += (FontHeight * 3)

            ev.Graphics.DrawString(actualcall, fB, Brushes.Black, 30, LabelTop)
            LabelTop += FontHeight
            ToprintQty += 4

            s = lvList.Items(recordcounter).SubItems(3).Text
            ev.Graphics.DrawString(s, fB, Brushes.Black, 30, LabelTop)
            LabelTop += FontHeight
            ToprintQty += 1

            s = lvList.Items(recordcounter).SubItems(4).Text
            ev.Graphics.DrawString(s, fB, Brushes.Black, 30, LabelTop)
            LabelTop += FontHeight
            ToprintQty += 1

            s = lvList.Items(recordcounter).SubItems(5).Text
            ev.Graphics.DrawString(s, fB, Brushes.Black, 30, LabelTop)

            LabelTop += FontHeight
            ToprintQty += 1


            s = lvList.Items(recordcounter).SubItems(0).Text
            ' Rearranges the yyyyMMddHHmmss column into dd/MM/yyyy HH:mm:ss. A value shorter than
            ' 14 characters makes Substring throw.
            s = s.Substring(6, 2) & "/" & s.Substring(4, 2) & "/" & s.Substring(0, 4) & " " & s.Substring(8, 2) & ":" & s.Substring(10, 2) & ":" & s.Substring(12, 2)
            ev.Graphics.DrawString(s, fB, Brushes.Black, 30, LabelTop)
            LabelTop += FontHeight
            ToprintQty += 1

            s = lvList.Items(recordcounter).SubItems(1).Text
            ev.Graphics.DrawString(s, fB, Brushes.Black, 30, LabelTop)
            LabelTop += FontHeight
            ToprintQty += 1

            ' Trailing gap of three rows, counted in ToprintQty so the next label starts below it.
            LabelTop += (FontHeight * 3)
            ToprintQty += 3
            recordcounter += 1
        End While
        ' A page that the last label fills ends the labels; no empty page follows.
        If recordcounter = lvList.Items.Count Then
            recordcounter = 0
            ev.HasMorePages = False
        End If

    End Sub

    ''' <summary>
    ''' Backs up the log database with the sqlite3 command-line tool run through cmd.exe. Errors
    ''' while making the folder are ignored here. The file check at the end decides what the user is
    ''' told.
    ''' </summary>
    Private Sub BtnCall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCall.Click
        Try
            If (Not IO.Directory.Exists(IO.Path.Combine(directory, my_call_act & "_Backup"))) Then
                IO.Directory.CreateDirectory(IO.Path.Combine(directory, my_call_act & "_Backup"))
            End If
        Catch ex As Exception

        End Try
        Dim backup_time As String
        ' The copy's name ends in the time to the second. Two backups made in the same second use
        ' the same target name.
        backup_time = Format(Now(), "yyyyMMddHHmmss")

        Dim backup_command As String
        ' The database name is relative, so it resolves against the working directory set below.
        ' The command takes the form: sqlite3 CALL.QsoLog ".backup
        ' 'DIR\CALL_Backup\CALL.QsoLog.TIME'". The quoted argument lets sqlite3 run the one
        ' dot-command and exit.
        backup_command = "sqlite3 " & my_call_act & ".QsoLog " & ControlChars.Quote + ".backup '" & directory & "\" & my_call_act & "_Backup\" & my_call_act & ".QsoLog." & backup_time & "'" + ControlChars.Quote
        Dim p As New Process

        p.StartInfo.FileName = "cmd.exe"
        p.StartInfo.UseShellExecute = False
        p.StartInfo.WorkingDirectory = directory
        ' The command goes in through standard input rather than as arguments to cmd.exe.
        p.StartInfo.RedirectStandardInput = True
        p.StartInfo.RedirectStandardOutput = True
        p.Start()
        Dim sw As StreamWriter = p.StandardInput
        sw.WriteLine(backup_command)
        ' Closing standard input gives cmd.exe end of input, so it exits after running the command
        ' and WaitForExit can return.
        sw.Close()
        p.WaitForExit()
        p.Close()

        ' Success is the backup file itself: a folder that could not be made or a failed sqlite3
        ' leaves none.
        If File.Exists(IO.Path.Combine(directory, my_call_act & "_Backup", my_call_act & ".QsoLog." & backup_time)) Then
            MsgBox("Backup Created Successfully!", MsgBoxStyle.Information, "Backup")
        Else
            MsgBox("Backup Failed!", MsgBoxStyle.Critical, "Backup")
        End If
    End Sub

    Private Sub BtnAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddress.Click
        QSO_MyAddress.ShowDialog()
    End Sub

    ''' <summary>
    ''' For each listed QSO, draws a QSL card on a copy of the chosen picture and saves it as a JPEG
    ''' in the folder named by the call and TxtFolderQSL. It then looks up the station's e-mail on
    ''' QRZ and sends the card. With e-mail unchecked, only the first card is made and previewed.
    ''' Any exception in the loop ends the run with the failure message.
    ''' </summary>
    Private Sub BtnCreateQSL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCreateQSL.Click
        Dim file_gbr As String

        Dim fDate As New Font("Arial", 20)
        Dim fCall As New Font("Arial", 12)
        Dim fMode As New Font("Arial", 28)
        Dim fAlamat As New Font("Tahoma", 24)
        Dim fAlamat2 As New Font("Tahoma", 20)

        Dim brush As SolidBrush
        Dim brush2 As SolidBrush

        ' done is never signalled, so its WaitOne with a timeout below works as a fixed pause
        ' between e-mails.
        Dim done As AutoResetEvent

        Dim JarakAtasHead As Integer
        Dim JarakKananHead As Integer
        Dim JarakAtasData As Integer
        Dim JarakKananData As Integer
        Dim ImageRight As Integer
        Dim ImageTop As Integer
        Dim PosisiData As Integer

        done = New System.Threading.AutoResetEvent(False)

        ' Pictures named "v_..." put the data block at y 1060 and the QR code at x 700. All other
        ' pictures use y 600 and x 850.
        JarakAtasHead = 550
        JarakKananHead = 1060
        JarakAtasData = 1000
        JarakKananData = 600
        ' The header colour defaults to blue. Combo text that matches none of the names below
        ' keeps that default.
        brush = New SolidBrush(Color.Blue)
        If CboHead.Text = "Biru" Then
            brush = New SolidBrush(Color.Blue)
        ElseIf CboHead.Text = "Merah" Then
            brush = New SolidBrush(Color.Red)
        ElseIf CboHead.Text = "Hitam" Then
            brush = New SolidBrush(Color.Black)
        ElseIf CboHead.Text = "Putih" Then
            brush = New SolidBrush(Color.White)
        ElseIf CboHead.Text = "Kuning" Then
            brush = New SolidBrush(Color.Yellow)
        End If
        ' The data colour defaults to yellow, picked the same way from CboData.
        brush2 = New SolidBrush(Color.Yellow)
        If CboData.Text = "Biru" Then
            brush2 = New SolidBrush(Color.Blue)
        ElseIf CboData.Text = "Merah" Then
            brush2 = New SolidBrush(Color.Red)
        ElseIf CboData.Text = "Hitam" Then
            brush2 = New SolidBrush(Color.Black)
        ElseIf CboData.Text = "Putih" Then
            brush2 = New SolidBrush(Color.White)
        ElseIf CboData.Text = "Kuning" Then
            brush2 = New SolidBrush(Color.Yellow)
        End If
        Try
            My.Computer.FileSystem.CreateDirectory(my_call_act & "_" & TxtFolderQSL.Text)
            PctQSL.Visible = True
            Dim recct As Integer
            recct = 0
            ' The address file's first line is drawn after the callsign and the rest below it. An
            ' empty file makes arrLine(0) throw into the handler at the end.
            Dim arrLine() As String = File.ReadAllLines(my_call_act & "_alamat.txt")
            Dim LineCount As Integer = arrLine.GetLength(0)
            While recct < lvList.Items.Count 'Loop until end of file
                Call_search = lvList.Items(recct).SubItems(1).Text
                If ChkRandom.Checked Then
                    ' Next(count) returns 0 to count - 1, so any listed picture can be chosen for
                    ' each card.
                    file_gbr = CboPicture.Items(rnd.Next(CboPicture.Items.Count))
                Else
                    file_gbr = CboPicture.Text
                End If
                ' Read from a copy in memory, so the picture file is not held open.
                Dim myimage As Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(file_gbr)))
                Dim G As Drawing.Graphics
                G = Drawing.Graphics.FromImage(myimage)


                'buat qrcode
                Dim qrcode As String
                Dim qrlink As String
                ' The QR text is the worked station's call, " de ", the own call in upper case, a
                ' line break, then the own QRZ profile link.
                qrlink = "https://www.qrz.com/db/" & my_call_act
                qrcode = lvList.Items(recct).SubItems(1).Text & " de " & my_call.ToUpper & vbCrLf & qrlink
                Dim imgQRCODE As System.Drawing.Bitmap
                imgQRCODE = New System.Drawing.Bitmap(QR_Code.Encode(qrcode))

                Dim tinggitext As Integer
                tinggitext = 30
                ' With ChkAlamat checked, the address block starts near the top at y 20. Otherwise
                ' it starts at y 260. Each further line sits 28 pixels lower.
                If ChkAlamat.Checked Then
                    G.DrawString(my_call & " - " & arrLine(0), fAlamat, brush, 50, tinggitext - 10)
                    For i = 1 To LineCount - 1
                        tinggitext = tinggitext + 28
                        G.DrawString(arrLine(i), fAlamat2, brush, 50, tinggitext)
                    Next
                Else
                    tinggitext = 270
                    G.DrawString(my_call & " - " & arrLine(0), fAlamat, brush, 50, tinggitext - 10)
                    For i = 1 To LineCount - 1
                        tinggitext = tinggitext + 28
                        G.DrawString(arrLine(i), fAlamat2, brush, 50, tinggitext)
                    Next
                End If
                ' Only the "v_" prefix changes the layout here. The "h_" test only sets
                ' PictHorizontal.
                PictHorizontal = (Microsoft.VisualBasic.Left(file_gbr, 2) = "h_")
                ImageRight = IIf(Microsoft.VisualBasic.Left(file_gbr, 2) = "v_", 650, 800)
                ImageTop = IIf(Microsoft.VisualBasic.Left(file_gbr, 2) = "v_", JarakAtasHead, JarakAtasData)
                emailMessage = "QSL Card for you<BR>"


                Dim mydate As String = lvList.Items(recct).SubItems(0).Text.Substring(6, 2) & "/" & lvList.Items(recct).SubItems(0).Text.Substring(4, 2) & "/" & lvList.Items(recct).SubItems(0).Text.Substring(0, 4)
                ' The card shows the time to the minute, HH:mm, from characters 8 to 11 of the
                ' first column.
                Dim mytime As String = lvList.Items(recct).SubItems(0).Text.Substring(8, 2) & ":" & lvList.Items(recct).SubItems(0).Text.Substring(10, 2)

                PosisiData = IIf(Microsoft.VisualBasic.Left(file_gbr, 2) = "v_", JarakKananHead, JarakKananData)

                ' The optional background image is drawn first, so the data text below lands on
                ' top of it.
                If File.Exists("BarcodeBG.png") Then
                    Using bg As Image = Image.FromFile("BarcodeBG.png")
                        G.DrawImage(bg, 100, PosisiData + 50, 700, 160)
                    End Using
                End If
                G.DrawString("To Station :", fMode, brush2, 115, PosisiData + 50)
                G.DrawString(lvList.Items(recct).SubItems(1).Text, fMode, brush2, 350, PosisiData + 50)

                G.DrawString(lvList.Items(recct).SubItems(2).Text, fDate, brush2, 350, PosisiData + 100)

                G.DrawString("Date", fDate, brush2, 115, PosisiData + 140)
                G.DrawString(mydate, fDate, brush2, 115, PosisiData + 170)

                G.DrawString("Time", fDate, brush2, 260, PosisiData + 140)
                G.DrawString(mytime, fDate, brush2, 260, PosisiData + 170)

                G.DrawString("Freq", fDate, brush2, 360, PosisiData + 140)
                G.DrawString(lvList.Items(recct).SubItems(4).Text, fDate, brush2, 360, PosisiData + 170)

                G.DrawString("Band", fDate, brush2, 485, PosisiData + 140)
                G.DrawString(lvList.Items(recct).SubItems(3).Text, fDate, brush2, 485, PosisiData + 170)

                G.DrawString("Mode", fDate, brush2, 690, PosisiData + 140)
                G.DrawString(lvList.Items(recct).SubItems(5).Text, fDate, brush2, 690, PosisiData + 170)

                G.DrawString("RST", fDate, brush2, 590, PosisiData + 140)
                G.DrawString(lvList.Items(recct).SubItems(6).Text, fDate, brush2, 590, PosisiData + 170)

                If File.Exists("BarcodeBG.png") Then
                    Using bg As Image = Image.FromFile("BarcodeBG.png")
                        G.DrawImage(bg, ImageRight + 50, PosisiData + 20, 120, 120)
                    End Using
                End If
                ' The QR code is drawn 3 pixels inside the 120-pixel background square and 115
                ' pixels wide, leaving a thin frame.
                G.DrawImage(imgQRCODE, ImageRight + 53, PosisiData + 23, 115, 115)

                Dim vertical As New StringFormat
                vertical.FormatFlags = StringFormatFlags.DirectionVertical
                ' DirectionVertical writes the credit line down the card's left edge.
                G.DrawString("MyLogApps for " & my_call_act, fCall, brush2, 20, PosisiData - 20, vertical)

                emailMessage &= "<BR>This email and picture is generated automatically. <BR>"
                emailMessage &= "I also post my QSO to most popular internet logbook. <BR>Thank you for nice QSO.<BR>73,<BR><BR><BR>"
                emailMessage &= my_call.ToUpper & " - " & my_name & "<BR> "


                ' The Graphics is released before the image is shown and saved, so all drawing is
                ' in the bitmap.
                G.Dispose()
                ' The card before this one is no longer shown.
                If PctQSL.Image IsNot Nothing Then PctQSL.Image.Dispose()
                PctQSL.Image = myimage
                Dim FileName As String
                Dim FileName2 As String

                ' A slash can't appear in a file name, so it becomes a dash.
                FileName = lvList.Items(recct).SubItems(1).Text.Replace("/", "-")
                FileName2 = "00000000" & lvList.Items(recct).SubItems(0).Text
                ' Padding with zeros keeps Right at six characters even for a short first column.
                ' Normally these are the HHmmss digits.
                FileName2 = Microsoft.VisualBasic.Right(FileName2, 6)
                ' The name adds the current minute and second, so "AB1CD/P" at 12:34:56, saved at
                ' minute 07 second 09, gives "AB1CD-P-123456.jpg0709.jpg".
                new_jpg_file = IO.Path.Combine(my_call_act & "_" & TxtFolderQSL.Text, FileName + "-" + FileName2 + ".jpg" & Now.ToString("mmss") + ".jpg")

                If File.Exists(new_jpg_file) Then
                    Try
                        ' A delete that fails is ignored. The Save below then reports the problem
                        ' if the file is still locked.
                        My.Computer.FileSystem.DeleteFile(new_jpg_file)
                    Catch ex As Exception

                    End Try
                End If

                Try
                    PctQSL.Image.Save(new_jpg_file, Imaging.ImageFormat.Jpeg)
                Catch ex As Exception
                    ' A card that can't be saved stops the run; the handler below reports it.
                    Throw
                End Try


                ' With e-mail unchecked, the first card is previewed and the method returns. No
                ' other card is made, PctQSL stays visible and no success message appears.
                If recct = 0 And Not ChkKirimEmail.Checked Then
                    QSO_SeeQSL.ShowDialog()
                    Exit Sub
                End If

                emailMessage = emailMessage & app_version

                ' Clearing Call_email first means a lookup that finds no call leaves it empty, so
                ' no mail is sent for that row.
                Call_email = ""
                ' Search_QRZ reads Call_search, which was set from this row's callsign at the top
                ' of the loop.
                Search_QRZ()

                emailTo = Call_email

                If Not emailTo = "" Then
                    ' VB names are case-insensitive, so My_Call is the same member as my_call.
                    ' Mail is sent only when that call's e-mail file exists.
                    If File.Exists(My_Call & "_email.txt") Then



                        SendEmail()
                        Dim interval As New TimeSpan(0, 0, 5)
                        ' Waits the full 5 seconds, since nothing signals done, to space out the
                        ' messages.
                        done.WaitOne(interval)

                    End If

                End If
                recct += 1


            End While


            PctQSL.Visible = False

        Catch ex As Exception
            MsgBox("File eQSL gagal dibuat" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        MsgBox("File eQSL sudah terbentuk di folder " & "/" & my_call_act & "_" & TxtFolderQSL.Text)
    End Sub

    ''' <summary>
    ''' Fills the picture combo with the bare names of files starting with "h_" and "v_" and ending
    ''' in .JPEG or .JPG in directory. The names are added in that order. The return value is always
    ''' True.
    ''' </summary>
    Public Function LoadPictures()
        Dim dirname As String = directory
        CboPicture.Items.Clear()
        For Each filename As String In System.IO.Directory.GetFiles(dirname, "h_*.JPEG")
            CboPicture.Items.Add(IO.Path.GetFileName(filename))
        Next
        For Each filename As String In System.IO.Directory.GetFiles(dirname, "h_*.JPG")
            CboPicture.Items.Add(IO.Path.GetFileName(filename))
        Next
        For Each filename As String In System.IO.Directory.GetFiles(dirname, "v_*.JPEG")
            CboPicture.Items.Add(IO.Path.GetFileName(filename))
        Next
        For Each filename As String In System.IO.Directory.GetFiles(dirname, "v_*.JPG")
            CboPicture.Items.Add(IO.Path.GetFileName(filename))
        Next
        Return (True)
    End Function

    ''' <summary>
    ''' Random mode picks the picture per card, so the manual choice is disabled.
    ''' </summary>
    Private Sub ChkRandom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkRandom.CheckedChanged
        If ChkRandom.Checked Then
            CboPicture.Enabled = False
        Else
            CboPicture.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Sends the current card using the fields set by BtnCreateQSL_Click: emailTo, emailCc,
    ''' emailMessage and new_jpg_file. The sender address and password are the first two lines of
    ''' MyLog_MailApps.txt. Without that file, a message is shown and nothing is sent.
    ''' </summary>
    Private Sub SendEmail()
        Dim myemail As String
        Dim mypass As String
        If File.Exists("MyLog_MailApps.txt") Then
            Dim reader = My.Computer.FileSystem.OpenTextFileReader("MyLog_MailApps.txt")
            myemail = reader.ReadLine()
            mypass = reader.ReadLine()
            reader.Close()
        Else
            MsgBox("DISARANKAN untuk membuat email KHUSUS untuk mengirim eQSL Card.")
            Exit Sub
        End If


        Dim mailClient As System.Net.Mail.SmtpClient = New Net.Mail.SmtpClient
        ' Create an instance of the smtpclient, make sure you provide your host, username, and password

        emailFrom = myemail

        ' Create the smtpclient host, You are going to be using the Gmail smtp server, it needs to be set up to use ssl if you wish to have the same results I did!
        mailClient.Host = "smtp.gmail.com"

        Try
            ' Create instance of the mailmessage class
            Dim message As Net.Mail.MailMessage = New Net.Mail.MailMessage()
            mailClient.UseDefaultCredentials = False
            ' Port 587 with EnableSsl makes SmtpClient start TLS before the credentials are sent.
            mailClient.Port = 587  ' // Outgoing External port for Sending email
            mailClient.EnableSsl = True ' // (recommended) transmit your password over an encrypted SSL channel
            mailClient.Credentials = New System.Net.NetworkCredential(myemail, mypass)
            ' Set the structure of the message
            message.From = New Net.Mail.MailAddress(emailFrom, "MyLogApps System")

            message.ReplyToList.Add(emailFrom)

            message.ReplyToList.Add(myemail)



            ' An empty or malformed address throws here and ends in the message box below. The
            ' caller only calls this with a non-empty emailTo.
            message.To.Add(emailTo)

            If Not emailCc = "" Then
                message.CC.Add(emailCc)

            End If

            message.Subject = "QSL Card for you"
            message.IsBodyHtml = True

            ' The attachment is the JPEG just saved for this row.
            If Not new_jpg_file = "" Then
                Dim data As New System.Net.Mail.Attachment(new_jpg_file)
                message.Attachments.Add(data)
            End If
            message.Body = emailMessage

            ' sends the message; a failure goes to the handler below, which tells the user
            Try
                mailClient.Send(message)
            Finally
                ' Disposing the message closes the card file it attached.
                message.Dispose()
            End Try
            Return

        Catch ex As Exception
            MsgBox("Failed sending E-mail," & vbCrLf & "pleasew check your internet connection, or something problem on recipent email." & vbCrLf & ex.ToString, MsgBoxStyle.Critical, "Pengiriman E-Mail")
        End Try
    End Sub

    ''' <summary>
    ''' Makes three requests in turn. The first fetches a settings text holding user and pass tags.
    ''' The second logs in to the QRZ XML service for a session key. The third looks up Call_search.
    ''' Only the first request's failure is caught, and it returns quietly. A failure in the later
    ''' two throws to the caller.
    ''' </summary>
    Private Sub Search_QRZ()


        'Setting QRZ SQL Web Service
        Qrz_ada = False
        Dim Pos As Long
        Dim Website As String = "https://www.qsl.net/solsadex"
        Dim request1 As WebRequest = WebRequest.Create(Website + "/qrz.txt")
        Dim response1 As HttpWebResponse
        Try
            response1 = request1.GetResponse()
        Catch
            Exit Sub
        End Try
        Dim dataStream1 As Stream = response1.GetResponseStream()
        Dim reader1 As New StreamReader(dataStream1)
        Dim responseFromServer1 As String = reader1.ReadToEnd()
        response1.Close()
        Dim user As String
        Dim pass As String
        Dim RSearch As String
        Dim REndSearch As String
        Dim iLength As Integer

        RSearch = "<user>"
        REndSearch = "</user"
        Pos = responseFromServer1.IndexOf(RSearch)
        iLength = responseFromServer1.IndexOf(REndSearch)
        ' The length overshoots past the closing tag's start, and the Replace strips the "</user"
        ' it takes in. For "<user>abc</user>", Substring(6, 9) gives "abc</user", which becomes
        ' "abc".
        user = responseFromServer1.Substring(CInt(Pos + 6), CInt(iLength - Pos))
        user = user.Replace("</user", "")
        RSearch = "<pass>"
        REndSearch = "</pass"
        Pos = responseFromServer1.IndexOf(RSearch)
        iLength = responseFromServer1.IndexOf(REndSearch)
        pass = responseFromServer1.Substring(CInt(Pos + 6), CInt(iLength - Pos))
        pass = pass.Replace("</pass", "")

        Dim request As WebRequest = WebRequest.Create("https://xmldata.qrz.com/xml/?username=" + user + ";password=" + pass)
        Dim response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
        Dim dataStream As Stream = response.GetResponseStream()
        Dim reader As New StreamReader(dataStream)
        Dim responseFromServer As String = reader.ReadToEnd()
        response.Close()

        RSearch = "<Key>"
        REndSearch = "</Key"
        Pos = responseFromServer.IndexOf(RSearch)
        iLength = responseFromServer.IndexOf(REndSearch)
        Dim sessionKey As String
        ' Both tags are 5 characters, so the overshoot ends right after "</Key", which the Replace
        ' removes.
        sessionKey = responseFromServer.Substring(CInt(Pos + 5), CInt(iLength - Pos))
        sessionKey = sessionKey.Replace("</Key", "")


        ' The session key and the callsign go in the query string, separated by a semicolon as the
        ' login call does.
        Dim request2 As WebRequest = WebRequest.Create("https://xmldata.qrz.com/xml/current/?s=" + sessionKey + ";callsign=" + Call_search)
        Dim response2 As HttpWebResponse = CType(request2.GetResponse(), HttpWebResponse)
        Dim dataStream2 As Stream = response2.GetResponseStream()
        Dim reader2 As New StreamReader(dataStream2)
        Dim responseFromServer2 As String = reader2.ReadToEnd()
        response2.Close()


        RSearch = "<call>"
        Pos = responseFromServer2.IndexOf(RSearch)
        ' With no call element, Call_email keeps the value the caller set, and Qrz_ada stays
        ' False.
        If Pos > -1 Then
            Dim qrzCall As String
            REndSearch = "</call"
            iLength = responseFromServer2.IndexOf(REndSearch)
            qrzCall = responseFromServer2.Substring(CInt(Pos + 10), CInt(iLength - Pos))
            qrzCall = qrzCall.Replace("</call", "")

            RSearch = "<email>"
            REndSearch = "</email"
            Pos = responseFromServer2.IndexOf(RSearch)
            iLength = responseFromServer2.IndexOf(REndSearch)
            ' "<email>" and "</email" are both 7 characters, so the same cut-and-Replace leaves
            ' just the address.
            Call_email = responseFromServer2.Substring(CInt(Pos + 7), CInt(iLength - Pos))
            Call_email = Call_email.Replace("</email", "")

            Qrz_ada = True
        End If


    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Runs on each Timer1 tick, started at form load, so the label keeps showing the current
        ' UTC time.
        LblUTC.Text = Now().ToUniversalTime.ToString & " UTC "
    End Sub

    Private Sub BtnPetunjukQSL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPetunjukQSL.Click
        QSO_PetunjukPrint.ShowDialog()
    End Sub

    Private Sub ChkInternet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkInternet.CheckedChanged
        ' The question appears only when the box is turned on while the module flag is off. When
        ' other handlers copy konek_internet into the box, the flag is already True, so no
        ' question is asked.
        If ChkInternet.Checked And Not konek_internet Then
            Dim results As MsgBoxResult = MsgBox("Koneksi Online berdampak memperlambat proses perekaman data" & vbCrLf & "Akan mengaktifkan Online ?", MsgBoxStyle.YesNo)
            If results = MsgBoxResult.No Then
                ' Unchecking raises this handler again with Checked False. That call only sets the
                ' flag to False once more.
                ChkInternet.Checked = False
                konek_internet = False
            Else
                konek_internet = True
            End If
        Else
            If Not ChkInternet.Checked Then
                konek_internet = False
            End If
        End If
    End Sub
End Class
