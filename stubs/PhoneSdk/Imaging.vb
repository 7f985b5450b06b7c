' Stand-in for OpenNETCF's imaging library (OpenNETCF.Drawing.Imaging), which wraps the phone's
' imaging factory. Written with System.Drawing: a picture file is read and drawn, alpha kept,
' stretched into the RECT, through the HDC it is handed (Graphics.FromHdc).
Imports System.Drawing
Imports System.IO

Namespace OpenNETCF.Drawing.Imaging

    ''' <summary>A rectangle given by its edges: left, top, right, bottom.</summary>
    Public Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer

        Public Sub New(ByVal left As Integer, ByVal top As Integer, ByVal right As Integer, ByVal bottom As Integer)
            Me.Left = left
            Me.Top = top
            Me.Right = right
            Me.Bottom = bottom
        End Sub
    End Structure

    Public Interface IImage
        ''' <summary>Draws the whole picture stretched into dstRect on the device context hdc.</summary>
        Sub Draw(ByVal hdc As IntPtr, ByVal dstRect As RECT, ByVal srcRect As Object)
    End Interface

    Public Class ImagingFactory
        ''' <summary>Reads the picture file (a managed read, so MONO_IOMAP maps its path).</summary>
        Public Sub CreateImageFromFile(ByVal filename As String, ByRef image As IImage)
            Using stream As New MemoryStream(File.ReadAllBytes(filename))
                image = New FileImage(New Bitmap(stream))
            End Using
        End Sub
    End Class

    Public Class ImagingFactoryClass
        Inherits ImagingFactory
    End Class

    Friend Class FileImage
        Implements IImage

        Private ReadOnly picture As Bitmap

        Public Sub New(ByVal picture As Bitmap)
            Me.picture = picture
        End Sub

        Public Sub Draw(ByVal hdc As IntPtr, ByVal dstRect As RECT, ByVal srcRect As Object) Implements IImage.Draw
            Using g As Graphics = Graphics.FromHdc(hdc)
                g.DrawImage(picture, New Rectangle(dstRect.Left, dstRect.Top, dstRect.Right - dstRect.Left, dstRect.Bottom - dstRect.Top))
            End Using
        End Sub
    End Class

End Namespace
