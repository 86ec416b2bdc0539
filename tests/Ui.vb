Imports System.Reflection
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's windows in a test the way a person would: gives each test a new program
''' folder, reads and answers the message boxes, and fills the modal windows the program opens,
''' all on the test thread's message loop.
''' </summary>
Public Module Ui
    Public Messages As New List(Of String)
    ''' <summary>OK answers OK and Yes boxes with their first button; Cancel answers with No or Cancel.</summary>
    Public Answer As DialogResult = DialogResult.OK
    Private handlers As New Dictionary(Of Type, Action(Of Form))
    Private WithEvents ticker As Timer

    Public Function NewStation(Optional ByVal callsign As String = "YB1ABC") As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "mylog-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        IO.Directory.SetCurrentDirectory(folder)
        File.WriteAllText("my_call.txt", callsign)
        File.WriteAllLines("MyLog_operator.txt", {"Budi", callsign})
        File.WriteAllLines(callsign & "_email.txt", {"station@mail.example"})
        File.WriteAllLines(callsign & "_alamat.txt", {"Budi Santoso", "Jl. Merdeka 1", "Jakarta"})
        QSO_Module.load_settings()
        QSO_Module.konek_internet = False
        Listen()
        Return folder
    End Function

    ''' <summary>Starts answering dialogs on this thread.</summary>
    Public Sub Listen()
        Messages.Clear()
        handlers.Clear()
        Failure = Nothing
        Answer = DialogResult.OK
        If ticker IsNot Nothing Then ticker.Dispose()
        ticker = New Timer With {.Interval = 50}
        ticker.Start()
    End Sub

    ''' <summary>What failed inside a window's handler; UiTest reports it when the test ends.</summary>
    Public Failure As Exception

    Public Sub WhenShown(Of T As Form)(ByVal act As Action(Of T))
        handlers(GetType(T)) = Sub(f)
                                   Try
                                       act(DirectCast(f, T))
                                   Catch ex As Exception
                                       Failure = ex
                                       f.Close()
                                   End Try
                               End Sub
    End Sub

    Public Function OpenList() As QSO_List
        Dim list As New QSO_List
        list.Show()
        Application.DoEvents()
        Return list
    End Function

    Public Sub AddQso(ByVal callsign As String, ByVal time As Date, ByVal freq As String, ByVal mode As String)
        Dim data As New QSO_Data With {.State = QSO_Module.FormState.adStateAddMode}
        data.Show()
        SaveQso(data, callsign, time, freq, mode)
        data.Close()
    End Sub

    ''' <summary>Fills an open QSO_Data window in add mode and saves it.</summary>
    Friend Sub SaveQso(ByVal data As QSO_Data, ByVal callsign As String, ByVal time As Date, ByVal freq As String, ByVal mode As String)
        data.ChkAutoDate.Checked = False
        data.DTP_Tanggal.Value = time
        data.TxtCallsign.Text = callsign
        data.TxtOperator.Text = "Op " & callsign
        data.TxtFreq.Text = freq
        data.TxtFreq.Focus()
        data.TxtRST.Focus()
        data.CboMode.Text = mode
        data.TxtRST.Text = "59"
        data.TxtMyRST.Text = "57"
        data.btnSave.PerformClick()
    End Sub

    ''' <summary>Runs an event handler of a window, as the event would (a key, a click on the list).</summary>
    Public Sub Raise(ByVal target As Object, ByVal handler As String, ByVal e As EventArgs)
        target.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {target, e})
    End Sub

    ''' <summary>Prints a document the way the print preview does and returns its pages.</summary>
    Public Function PrintPages(ByVal doc As Printing.PrintDocument) As Printing.PreviewPageInfo()
        Dim preview As New Printing.PreviewPrintController
        doc.PrintController = preview
        doc.Print()
        Return preview.GetPreviewPageInfo()
    End Function

    ''' <summary>Adds QSOs straight to the log: one a minute from the time given, on 20m.</summary>
    Public Sub FillLog(ByVal count As Integer, ByVal start As Date)
        Using cn As New SQLite.SQLiteConnection(QSO_Module.cnString)
            cn.Open()
            For i = 0 To count - 1
                Dim t As Date = start.AddMinutes(i)
                Using cmd As New SQLite.SQLiteCommand("INSERT INTO qso_" & QSO_Module.my_call_act &
                                                      " VALUES (@date, @call, @op, '20m', '14.074', 'FT8', '59', @my_call, '57', @my_call, '', '', @unix)", cn)
                    cmd.Parameters.AddWithValue("@date", Format(t, "yyyyMMddHHmmss"))
                    cmd.Parameters.AddWithValue("@call", "K" & i & "AA")
                    cmd.Parameters.AddWithValue("@op", "Op " & i)
                    cmd.Parameters.AddWithValue("@my_call", QSO_Module.my_call_act)
                    cmd.Parameters.AddWithValue("@unix", QSO_Module.TimeToUnix(t))
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Public Function Rows(ByVal sql As String) As DataTable
        Return QSO_Module.GetData(sql.Replace("qso_", "qso_" & QSO_Module.my_call_act))
    End Function

    Private Sub ticker_Tick(sender As Object, e As EventArgs) Handles ticker.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Dim buttons As MessageBoxButtons = MessageBoxButtons.OK
                Dim text As New List(Of String)
                For Each field As FieldInfo In f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
                    If field.FieldType Is GetType(String) Then text.Add(CStr(field.GetValue(f)))
                    If field.FieldType Is GetType(MessageBoxButtons) Then buttons = field.GetValue(f)
                Next
                Messages.Add(String.Join(" ", text))
                If buttons = MessageBoxButtons.YesNo Or buttons = MessageBoxButtons.YesNoCancel Then
                    f.DialogResult = If(Answer = DialogResult.OK, DialogResult.Yes, DialogResult.No)
                Else
                    f.DialogResult = Answer
                End If
            ElseIf f.Modal AndAlso f.GetType().Name = "DialogForm" AndAlso f.AcceptButton IsNot Nothing Then
                ' A file dialog: its Open or Save button takes the file name it was given.
                f.AcceptButton.PerformClick()
            ElseIf f.Modal AndAlso handlers.ContainsKey(f.GetType()) Then
                Dim act As Action(Of Form) = handlers(f.GetType())
                handlers.Remove(f.GetType())
                ' Run from the window's message queue, not inside the tick, so that the dialogs it
                ' opens are answered too.
                f.BeginInvoke(act, f)
            End If
        Next
    End Sub
End Module

''' <summary>A test of the program's windows: fails when a window's handler failed.</summary>
Public MustInherit Class UiTest
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        If Ui.Failure IsNot Nothing Then Throw New Exception("In a window: " & Ui.Failure.Message, Ui.Failure)
    End Sub
End Class
