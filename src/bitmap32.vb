Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

''' <summary>
''' Gives the flood fills of the 3D views the pixels of a bitmap as bytes: LockBitmap locks it as
''' 32 bpp and copies the pixels into ImageBytes (blue, green, red, alpha for each pixel, rows
''' RowSizeBytes apart); UnlockBitmap copies them back and unlocks it.
''' </summary>
Public Class bitmap32
    Public ImageBytes() As Byte
    Public RowSizeBytes As Integer
    Private bm As Bitmap
    Private bmdata As BitmapData

    Public Sub New(ByVal bm As Bitmap)
        Me.bm = bm
    End Sub

    Public Sub LockBitmap()
        bmdata = bm.LockBits(New Rectangle(0, 0, bm.Width, bm.Height), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
        RowSizeBytes = bmdata.Stride
        ReDim ImageBytes(RowSizeBytes * bm.Height - 1)
        Marshal.Copy(bmdata.Scan0, ImageBytes, 0, ImageBytes.Length)
    End Sub

    Public Sub UnlockBitmap()
        Marshal.Copy(ImageBytes, 0, bmdata.Scan0, ImageBytes.Length)
        bm.UnlockBits(bmdata)
    End Sub
End Class
