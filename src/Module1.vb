' Captures a screen rectangle into a new Bitmap and encodes a Bitmap as a byte array. Module2
' passes GetSnapshot's result straight into Bitmap2Byte and then disposes the bitmap.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO

Module Module1
    Public Function GetSnapshot(__in_X1 As Integer, __in_X2 As Integer, __in_Y1 As Integer, __in_Y2 As Integer) As Bitmap
        Dim r As Bitmap
        ' The size is X2-X1 by Y2-Y1, so the right and bottom edges are excluded. For example,
        ' X1=10 and X2=140 give a width of 130. If X2 is not greater than X1, or Y2 not greater
        ' than Y1, the Bitmap constructor throws.
        r = New Bitmap(__in_X2 - __in_X1, __in_Y2 - __in_Y1)
        Using g As Graphics = Graphics.FromImage(r)
            g.CopyFromScreen(New Point(__in_X1, __in_Y1), New Point(0, 0), r.Size)
        End Using
        Return r
    End Function

    Public Function Bitmap2Byte(__in_Image As Bitmap, Optional __in_ImageFormat As String = "bmp") As Byte()
        Using MS As New MemoryStream()
            ' The format match ignores case. Any value other than jpg or jpeg falls back to BMP.
            Select Case __in_ImageFormat.ToLower()
                Case "jpg", "jpeg"
                    __in_Image.Save(MS, ImageFormat.Jpeg)
                Case Else
                    __in_Image.Save(MS, ImageFormat.Bmp)
            End Select
            Dim Bytes(CInt(MS.Length) - 1) As Byte
            ' Save leaves the stream at its end, so the position is reset before reading the bytes
            ' back.
            MS.Position = 0
            MS.Read(Bytes, 0, CInt(MS.Length))
            Bitmap2Byte = Bytes
        End Using
    End Function


End Module
