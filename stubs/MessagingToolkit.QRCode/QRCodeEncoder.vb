' Stand-in for MessagingToolkit.QRCode, which NuGet does not serve: the one member that
' QSO_List calls, handing the work on to QRCoder.
Imports System.Drawing
Imports QRCoder

Namespace MessagingToolkit.QRCode.Codec

    Public Class QRCodeEncoder

        ''' <summary>Returns the QR code of the text as a black-on-white bitmap.</summary>
        Public Function Encode(ByVal content As String) As Bitmap
            Using generator As New QRCodeGenerator()
                Using data As QRCodeData = generator.CreateQrCode(content, QRCodeGenerator.ECCLevel.M)
                    Using code As New QRCoder.QRCode(data)
                        Return code.GetGraphic(4)
                    End Using
                End Using
            End Using
        End Function

    End Class

End Namespace
