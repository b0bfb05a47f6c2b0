Imports System.IO

''' <summary>
''' iTextSharp.LGPLv2.Core takes no System.Drawing.Image; this saves the picture in the format asked
''' and hands its bytes to Image.GetInstance.
''' </summary>
Module ImagenPDF

    Public Function GetInstance(imagen As System.Drawing.Image, formato As System.Drawing.Imaging.ImageFormat) As iTextSharp.text.Image
        Using ms As New MemoryStream()
            imagen.Save(ms, formato)
            Return iTextSharp.text.Image.GetInstance(ms.ToArray())
        End Using
    End Function

End Module
