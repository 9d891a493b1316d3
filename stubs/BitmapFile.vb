' Stand-in for the handheld's ImageEditor library: saves what a control shows as a BMP file.
Imports System.IO

Namespace ImageEditor

    Public Class BitmapFile

        ''' <summary>
        ''' Writes the control's current picture, as its Paint draws it, into a BMP file of the given
        ''' size and bit depth (16 is 5-5-5, 24 is plain RGB).
        ''' </summary>
        Public Shared Sub SaveToFile(ByVal ctl As Control, ByVal fileName As String, ByVal bits As Integer, ByVal width As Integer, ByVal height As Integer)
            Dim picture As New Bitmap(width, height)
            ctl.DrawToBitmap(picture, New Rectangle(0, 0, width, height))
            Dim bytesPerPixel As Integer = bits \ 8
            Dim stride As Integer = (width * bytesPerPixel + 3) And Not 3
            Dim imageSize As Integer = stride * height
            Using w As New BinaryWriter(File.Create(fileName))
                w.Write(CByte(AscW("B"c))) : w.Write(CByte(AscW("M"c)))
                w.Write(54 + imageSize) : w.Write(0) : w.Write(54)
                w.Write(40) : w.Write(width) : w.Write(height)
                w.Write(CShort(1)) : w.Write(CShort(bits)) : w.Write(0) : w.Write(imageSize)
                w.Write(2835) : w.Write(2835) : w.Write(0) : w.Write(0)
                For y As Integer = height - 1 To 0 Step -1
                    Dim row(stride - 1) As Byte
                    For x As Integer = 0 To width - 1
                        Dim c As Color = picture.GetPixel(x, y)
                        If bits = 16 Then
                            Dim v As Integer = ((CInt(c.R) >> 3) << 10) Or ((CInt(c.G) >> 3) << 5) Or (CInt(c.B) >> 3)
                            row(x * 2) = CByte(v And &HFF) : row(x * 2 + 1) = CByte(v >> 8)
                        Else
                            row(x * 3) = c.B : row(x * 3 + 1) = c.G : row(x * 3 + 2) = c.R
                        End If
                    Next
                    w.Write(row)
                Next
            End Using
            picture.Dispose()
        End Sub

    End Class

End Namespace
