Imports System
Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic
Public Class QSO_MyAddress
    ''' <summary>
    ''' Holds the numbered procedure text that is assembled in Load and then shown in RtbProsedur.
    ''' </summary>
    Dim text_to_display As String
    ''' <summary>
    ''' Holds the machine report as an HTML mail body, with each vbNewLine replaced by &lt;BR&gt;.
    ''' BtnUpgrade_Click sets it and SendEmail sets it again.
    ''' </summary>
    Dim isi_mail As String
    ''' <summary>
    ''' Load shows the upgrade steps and the call sign, and makes sure the key file exists. It marks
    ''' the user Premium or Basic by comparing the stored key to the processor and motherboard IDs.
    ''' It then loads the address text and sizes the window.
    ''' </summary>
    Private Sub QSO_My_Address_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim fs As System.IO.StreamWriter

        Me.Location = New Point(0, 0)
        text_to_display = "1. Harga Premium Member adalah Rp. 50.000, ditransfer ke" & vbNewLine
        text_to_display = text_to_display & "    Bank Mandiri 000 00 1234567 0 a/n Budi Santoso" & vbNewLine
        text_to_display = text_to_display & "2. Pengguna harus mengisi email dan klik Upgrade" & vbNewLine
        ' The file name here, my_call_act & "_send_me.txt", is the same name BtnUpgrade_Click
        ' writes. The folder is QSO_Module.directory, so the user is told exactly which file to
        ' send.
        text_to_display = text_to_display & "3. Pengguna harus mengirim file " & QSO_Module.my_call_act & "_send_me.txt " & vbNewLine
        text_to_display = text_to_display & "    yang terletak pada folder " & vbNewLine
        text_to_display = text_to_display & "    " & QSO_Module.directory & vbNewLine
        text_to_display = text_to_display & "    ke email owner@logapp.example atau WhatsApp" & vbNewLine
        text_to_display = text_to_display & "4. Pengguna harus mengirim bukti transfer kepada Admin" & vbNewLine
        text_to_display = text_to_display & "    melalui email atau WhatsApp" & vbNewLine
        text_to_display = text_to_display & "5. Apabila prosedur 3 dan 4 sudah dijalankan maka permintaan" & vbNewLine
        text_to_display = text_to_display & "    akan segera diproses, dan pengguna akan mendapat kode" & vbNewLine
        text_to_display = text_to_display & "    melalui email atau WhatsApp dari Admin" & vbNewLine
        text_to_display = text_to_display & "6. Pengguna dapat memasukkan Premium Key di aplikasi dan" & vbNewLine
        text_to_display = text_to_display & "    mengaktifkannya dengan menekan tombol Save"
        RtbProsedur.Text = text_to_display
        ' my_call.txt is read from the current directory. File.ReadAllText throws
        ' FileNotFoundException if the file is absent.
        Label3.Text = "Call Sign : " & File.ReadAllText("my_call.txt")
        ' This creates an empty key file on first run, so the ReadAllText below always finds a
        ' file to read.
        If Not File.Exists("MyLog_key.txt") Then
            fs = New IO.StreamWriter("MyLog_key.txt")
            fs.Close()
        End If
        Dim text_add() As String = System.IO.File.ReadAllLines(QSO_Module.my_call & "_email.txt")
        ' Only the first line of the email file is used. If the file has no lines, text_add(0)
        ' throws IndexOutOfRangeException.
        TxtEmail.Text = text_add(0)
        TxtPC_ID.Text = File.ReadAllText("MyLog_key.txt")
        ' BtnSave writes the key with WriteLine, which appends a line break. Stripping it lets the
        ' saved key compare equal to a hardware ID.
        TxtPC_ID.Text = TxtPC_ID.Text.Replace(vbCrLf, "")
        ' The saved key must equal either the processor ID or the motherboard ID. Because Or does
        ' not short-circuit, both IDs are queried on every load.
        If (QSO_Module.GetProcessorId() = TxtPC_ID.Text Or QSO_Module.GetMotherBoardID() = TxtPC_ID.Text) Then
            LblPC_ID.Text = "Premium Member"
        Else
            LblPC_ID.Text = "Basic Member"
        End If

        RtbAlamat.Text = ""
        ' If no address file existed when the form opened, an empty one is created and Upgrade and
        ' the email box are disabled. They are only enabled on a later opening, once the file is
        ' already there.
        If Not File.Exists(QSO_Module.my_call_act & "_alamat.txt") Then
            fs = New IO.StreamWriter(QSO_Module.my_call_act & "_alamat.txt")
            fs.Close()
            BtnUpgrade.Enabled = False
            TxtEmail.Enabled = False
        Else
            BtnUpgrade.Enabled = True
            TxtEmail.Enabled = True
        End If
        Dim objReader As StreamReader = My.Computer.FileSystem.OpenTextFileReader(QSO_Module.my_call_act & "_alamat.txt")
        Dim sLine As String

        ' ...Loop until the end of the text file is reached
        Do
            ' ReadLine returns Nothing at end of file. That last pass still appends a newline,
            ' which is why trailing line breaks are trimmed after the loop.
            sLine = objReader.ReadLine()
            RtbAlamat.Text = RtbAlamat.Text + sLine & vbNewLine
        Loop While Not sLine Is Nothing
        objReader.Close()
        ' The box holds the lines with no newline after the last, as Save adds its own.
        RtbAlamat.Text = RtbAlamat.Text.TrimEnd(ControlChars.Cr, ControlChars.Lf)

        ' Holding Alt while the window opens makes the client area end 12 pixels below BtnUpgrade.
        If My.Computer.Keyboard.AltKeyDown Then
            Me.ClientSize = New Size(Me.ClientSize.Width, BtnUpgrade.Bottom + 12)
        Else
            ' The window is used again after closing: without Alt it is back to its first size.
            Me.ClientSize = New Size(Me.ClientSize.Width, BtnClose.Bottom + 14)
        End If
    End Sub

    ''' <summary>
    ''' Save overwrites both the address file and the key file. Load compares the saved key next
    ''' time the form opens. Closing goes through BtnClose so all closing runs through one handler.
    ''' </summary>
    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        Dim fs As System.IO.StreamWriter
        fs = New IO.StreamWriter(QSO_Module.my_call_act & "_alamat.txt")
        fs.WriteLine(RtbAlamat.Text)
        fs.Close()

        fs = New System.IO.StreamWriter("MyLog_key.txt")
        fs.WriteLine(TxtPC_ID.Text)
        fs.Close()
        BtnClose.PerformClick()

    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Upgrade collects a machine report, writes it encrypted to the _send_me file that step 3 of
    ''' the instructions names, and then mails the report.
    ''' </summary>
    Private Sub BtnUpgrade_Click(sender As Object, e As EventArgs) Handles BtnUpgrade.Click
        Dim text_email As String
        Dim tanya_upgrade As Integer
        Dim key As String
        Dim key_lower As String
        Dim fs As System.IO.StreamWriter
        tanya_upgrade = MsgBox("Untuk Upgrade ke Premium Member, Anda diwajibkan untuk melakukan pembayaran kepada Admin" & vbNewLine &
            "Tanpa bukti Transfer, maka permintaan tidak akan di proses." & vbNewLine & "Melanjutkan Proses ?", MsgBoxStyle.YesNo, "Upgrading ")
        ' Both a Yes answer and a non-empty email are required. If either is missing, the else
        ' branch shows its message.
        If tanya_upgrade = vbYes And Not (TxtEmail.Text = "") Then
            text_email = "Computer Name : " & System.Environment.MachineName.ToString() & vbNewLine
            text_email = text_email & "User email : " & TxtEmail.Text & vbNewLine
            text_email = text_email & "Computer OS : " & My.Computer.Info.OSFullName & vbNewLine
            text_email = text_email & "Hard Disk S/N : " & QSO_Module.GetVolumeSerial("C") & vbNewLine
            text_email = text_email & "Motherboard S/N : " & QSO_Module.GetMotherBoardID() & vbNewLine
            text_email = text_email & "Processor ID: " & QSO_Module.GetProcessorId() & vbNewLine
            ' TotalPhysicalMemory is in bytes and is divided by 1048576 (1024×1024). For example,
            ' 8589934592 bytes gives 8192.
            text_email = text_email & "Memory Available : " & (My.Computer.Info.TotalPhysicalMemory / 1048576).ToString & " GB" & vbNewLine
            isi_mail = text_email
            isi_mail = isi_mail.Replace(vbNewLine, "<BR>")
            ' The lowercased call sign is used as the rc4 key. It is also stored in plain text on
            ' the line after the ciphertext.
            key_lower = QSO_Module.my_call_act.ToLower
            key = rc4(text_email, key_lower)
            ' Lowercasing a newline leaves it unchanged. The file therefore holds the ciphertext,
            ' a line break, then the key.
            key = key & vbNewLine.ToLower
            ' Opening and closing the writer truncates the file, so the appending writer below
            ' starts from an empty file.
            fs = New IO.StreamWriter(QSO_Module.my_call_act & "_send_me.txt")
            fs.Close()
            Using sw As System.IO.StreamWriter = New System.IO.StreamWriter(QSO_Module.my_call_act & "_send_me.txt", True)
                sw.WriteLine(key & key_lower)
            End Using
            Me.Close()
            If Not isi_mail = "" Then
                SendEmail()
            End If
        Else
            MsgBox("Kolom Email harus diisi")
        End If

    End Sub


    ''' <summary>
    ''' This is an RC4 stream cipher working on character codes through Asc and Chr. XOR makes it
    ''' symmetric: rc4(rc4(x, k), k) returns x. An empty key makes index Mod 0 throw
    ''' DivideByZeroException.
    ''' </summary>
    Public Shared Function rc4(ByVal psn As String, ByVal katakunci As String) As String
        Dim a As Integer = 0
        Dim b As Integer = 0
        Dim c As New StringBuilder
        Dim kembalian As String = String.Empty
        Dim [iS](0 To 256) As Integer
        Dim iT(0 To 256) As Integer

        Dim lenKatakunci As Integer = katakunci.Length

        Dim index As Integer = 0
        Dim keyStrPart2 As Char
        ' iS starts as the identity 0..255, and iT repeats the key's character codes. For example,
        ' key "ab" gives iT = 97, 98, 97, 98, and so on.
        While index <= 255
            keyStrPart2 = katakunci.Substring(index Mod lenKatakunci, 1).ToCharArray()(0)
            iT(index) = Asc(keyStrPart2)
            [iS](index) = index
            Threading.Interlocked.Increment(index)
        End While

        Dim j As Integer = 0
        index = 0
        Dim temp As Integer
        ' Key scheduling: each slot is swapped with the one at j, where j accumulates iS and iT
        ' modulo 256.
        While index <= 255
            j = (j + [iS](index) + iT(index)) Mod 256
            temp = [iS](index)
            [iS](index) = [iS](j)
            [iS](j) = temp
            Threading.Interlocked.Increment(index)
        End While

        index = 1
        Dim buffer As Integer
        ' index runs from 1 to psn.Length, so Substring(index - 1) reads each character once in
        ' order.
        While index <= psn.Length
            a = (a + 1) Mod 256
            b = (b + [iS](a)) Mod 256
            temp = [iS](a)
            [iS](a) = [iS](b)
            [iS](b) = temp

            Dim keyStrPart As Char = psn.Substring(index - 1, 1).ToCharArray()(0)
            temp = Asc(keyStrPart)
            ' The keystream byte is iS((iS(a) + iS(b)) Mod 256), and it is XORed with the input
            ' character's code. The output can contain control characters.
            buffer = [iS](([iS](a) + [iS](b)) Mod 256)
            Dim bufferInt As Integer = (temp Xor buffer)
            c.Append(Chr(bufferInt))
            Threading.Interlocked.Increment(index)
            temp = 0
        End While

        kembalian = c.ToString
        c.Length = 0

        Return kembalian

    End Function
    ''' <summary>
    ''' SendEmail rebuilds the same machine report as the upgrade handler and mails it as HTML. It
    ''' sends through Gmail's SMTP on port 587, where EnableSsl makes SmtpClient use STARTTLS.
    ''' </summary>
    Private Sub SendEmail()
        Dim mailClient As New System.Net.Mail.SmtpClient()
        Dim text_add() As String = System.IO.File.ReadAllLines(QSO_Module.my_call & "_email.txt")
        Dim emailUser As String = "premium@logapp.example"
        Dim line_number As Integer
        Dim text_email As String
        line_number = text_add.GetLength(0)
        ' The first line of the email file becomes both the From address and a reply-to address.
        QSO_Module.emailFrom = text_add(0)
        Dim passUser As String = "YOUR_SMTP_APP_PASSWORD"

        mailClient.Host = "smtp.gmail.com"    'mailServer

        text_email = "Computer Name : " & System.Environment.MachineName.ToString() & vbNewLine
        text_email = text_email & "User email : " & TxtEmail.Text & vbNewLine
        text_email = text_email & "Computer OS : " & My.Computer.Info.OSFullName & vbNewLine
        text_email = text_email & "Hard Disk S/N : " & QSO_Module.GetVolumeSerial("C") & vbNewLine
        text_email = text_email & "Motherboard S/N : " & QSO_Module.GetMotherBoardID() & vbNewLine
        text_email = text_email & "Processor ID: " & QSO_Module.GetProcessorId() & vbNewLine
        text_email = text_email & "Memory Available : " & (My.Computer.Info.TotalPhysicalMemory / 1048576).ToString & " GB" & vbNewLine
        isi_mail = text_email
        isi_mail = isi_mail.Replace(vbNewLine, "<BR>")
        Try
            Dim mailMessage As New System.Net.Mail.MailMessage()
            mailClient.UseDefaultCredentials = False
            mailClient.Port = 587
            mailClient.EnableSsl = True
            mailClient.Credentials = New Net.NetworkCredential(emailUser, passUser)

            mailMessage = New System.Net.Mail.MailMessage
            mailMessage.From = New System.Net.Mail.MailAddress(QSO_Module.emailFrom, "MyLogApps System")
            mailMessage.ReplyToList.Add(QSO_Module.emailFrom)
            mailMessage.ReplyToList.Add(emailUser)
            QSO_Module.emailTo = "premium@logapp.example"
            mailMessage.To.Add(QSO_Module.emailTo)
            ' A CC recipient is added only when QSO_Module.emailCc holds a value.
            If Not QSO_Module.emailCc = "" Then
                mailMessage.CC.Add(QSO_Module.emailCc)
            End If
            mailMessage.Subject = "Subscription for " & QSO_Module.my_call_act
            mailMessage.IsBodyHtml = True
            mailMessage.Body = isi_mail

            ' Failures from Send are caught here and ignored. The outer MsgBox therefore reports
            ' only errors raised while building the message, such as a malformed address.
            Try
                mailClient.Send(mailMessage)
            Catch ex As Exception
                ' Generic error
            End Try
        Catch ex As Exception
            MsgBox("Failed sending E-mail," & vbNewLine & "pleasew check your internet connection, or something problem on recipent email." & vbNewLine _
                   & ex.ToString, MsgBoxStyle.Critical, "Pengiriman E-Mail")
        End Try
    End Sub
End Class
