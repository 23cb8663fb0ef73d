Imports System.IO
Imports QRCoder

Public Class QR
    Public Shared Function MakeImage(text As String) As Image
        Dim data As QRCodeData = New QRCodeGenerator().CreateQrCode(text, QRCodeGenerator.ECCLevel.M)
        ' Renders the code as PNG bytes at 10 pixels per module, then loads them into an Image.
        Return Image.FromStream(New MemoryStream(New PngByteQRCode(data).GetGraphic(10)))
    End Function
End Class
