' Holds the state of a Windows Forms window: text for formatting and printing, export file names,
' a UDP receiver with its thread, and the fields of one contact record. The constructor builds the
' controls, closing the form switches listening off, and Dispose frees the designer's components
' before the base form.
Imports System.IO.Ports
Imports System.Data.SQLite
Imports System.Math
Imports System.Net
Imports Microsoft.Win32
Imports System.Management
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.Net.Sockets
Imports System.ComponentModel
Imports MessagingToolkit.QRCode.Codec
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class QSO_List
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LblRig As System.Windows.Forms.Label
    Friend WithEvents BtnSetting As System.Windows.Forms.Button

    Public data_format As String
    Public data_print1 As String
    Public data_print2 As String
    Public data_print3 As String
    Public data_print4 As String
    Public data_print5 As String
    Public emailMessage As String

    Public page_number, current_line As Integer
    Dim sSql As String
    Dim file_log_cabrillo As String
    Dim file_log_adif As String
    Dim file_log_csv As String
    Dim folder_format As String

    Dim QR_Code As New QRCodeEncoder
    Dim PrintDoc As New System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' One Random kept for the form's lifetime, so values drawn in quick succession are not
    ''' reseeded from the same clock tick.
    ''' </summary>
    Dim rnd As New System.Random
    Dim Qrz_ada As Boolean

    'untuk audit
    Dim audit As Boolean = False
    Dim My_key As String 'Format MyCall+Mode+Timeonsecond
    Dim actualcall As String

    'add member
    Dim Call_email, Call_name, Call_search As String

    'CONVERT
    Dim cancel_convert As Boolean = False
    Dim import_file, source_file As String

    Dim tt As ToolTip

    Public real_data As String

    Public receivingUdpClient As UdpClient
    ''' <summary>
    ''' Any address with port 0 lets a receive accept datagrams from every sender; UdpClient.Receive
    ''' overwrites this endpoint by reference with the actual sender.
    ''' </summary>
    Public RemoteIpEndPoint As New IPEndPoint(IPAddress.Any, 0)
    Public ThreadReceive As Thread
    Public SocketNO As Integer
    Public status_data As Integer

    Public unsent_record, sent_record As Integer

    Public id_, datetime_, call_, mycall_ As String
    Public operator_, band_, freq_, mode_ As String
    Public send_, rcvd_, sendnr_, rcvdnr_ As String
    Public mygrid_, gridsquare_ As String

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control is Nothing until it
    ''' does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub QSO_List_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Stops listening, so no receive thread keeps the program running.
        ChkListening.Checked = False
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from the finalizer, so managed components are
            ' left alone; components is Nothing if the designer added none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class 'QSO_List
