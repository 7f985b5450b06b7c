' Builds the small 60 by 45 slider image shown in PictureBox6 by stacking layers onto a fresh
' bitmap, back to front. The layers are a crop of HomeBack's image under PictureBox6, a strip of
' PictureBox1's image, the MTab image, and one icon that differs per method. The first two layers
' go through the managed Graphics; MTab and the icon are drawn into a device context taken from
' that same Graphics, so every managed draw has to come first. Each method finishes by handing the
' bitmap to PictureBox6 and forcing a garbage collection.
Imports Microsoft.WindowsCE.Forms
Imports Microsoft.WindowsMobile.PocketOutlook
Imports System.Drawing


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Variables and Declarations"

#End Region

  
    ''' <summary>
    ''' Shows the slider with the MainHome icon; the other Create_Slider_ methods repeat these steps
    ''' and differ only in the icon object passed to Draw.
    ''' </summary>
    Private Sub Create_Slider_Home()

        'This combines 2 images and draws them to the picturebox
        Dim MyBitmap As New Bitmap(60, 45)
        ' The Graphics writes straight into MyBitmap, so every layer drawn through it or its
        ' device context ends up in the pixels later shown by PictureBox6.
        Dim g As Graphics = Graphics.FromImage(MyBitmap)
        ' The IImage layers draw through a device context taken just before them and released
        ' right after them: while it is held the Graphics takes no other call.

        If whichpanel = 1 Then
            ' The source rectangle is PictureBox6's own bounds, read as coordinates inside
            ' HomeBack's image, so the slider background matches what lies beneath it. For
            ' example, a 60 by 45 box at (10, 200) copies pixels 10 to 69 across and 200 to 244
            ' down at 1:1; any other box size is scaled to 60 by 45.
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        ElseIf whichpanel = 2 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        ElseIf whichpanel = 3 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        ElseIf whichpanel = 4 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        ElseIf whichpanel = 5 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        End If

        ' Source and destination are both 60 by 45, so there is no scaling, but the source starts
        ' 7 rows above the image's top. As a result, PictureBox1's row 0 maps to destination row
        ' 7, and only its rows 0 to 37 fall inside the bitmap.
        g.DrawImage(PictureBox1.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, -7, 60, 45), GraphicsUnit.Pixel)

        ' Both managed DrawImage layers must already be done here, because the Graphics accepts no
        ' calls between GetHdc and ReleaseHdc.
        Dim hdc As IntPtr = g.GetHdc
        ' MTab is drawn across the whole bitmap, over the background and strip, so the icon drawn
        ' next sits on top of it.
        MTab.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, 60, 45), Nothing)
        ' Drawn last, so the icon is the topmost layer; only this object changes between the
        ' Create_Slider_ methods.
        MainHome.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(14, 6, 46, 38), Nothing)
        g.ReleaseHdc(hdc)


        'Draw Results
        PictureBox6.Image = MyBitmap

        'Dispose of things
        ' The device context must be released before the Graphics is disposed.
        g.Dispose()
        ' Clears only the local reference; the bitmap stays in use through PictureBox6.Image.
        MyBitmap = Nothing

        ' Forces a collection on every rebuild, so any earlier bitmap no longer referenced is
        ' reclaimed here instead of at some later allocation.
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Same layers as Create_Slider_Home, with the Progs icon.
    ''' </summary>
    Private Sub Create_Slider_Progs()
        'This combines 2 images and draws them to the picturebox
        Dim MyBitmap As New Bitmap(60, 45)
        Dim g As Graphics = Graphics.FromImage(MyBitmap)
        ' All five branches make the same call. When whichpanel is outside 1 to 5, no background
        ' is drawn, and the bitmap keeps its initial pixels beneath the later layers.
        If whichpanel = 1 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        ElseIf whichpanel = 2 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        ElseIf whichpanel = 3 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        ElseIf whichpanel = 4 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        ElseIf whichpanel = 5 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        End If
        ' Same 7-row shift of PictureBox1's image as in Create_Slider_Home.
        g.DrawImage(PictureBox1.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, -7, 60, 45), GraphicsUnit.Pixel)
        Dim hdc As IntPtr = g.GetHdc
        MTab.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, 60, 45), Nothing)
        ' Progs is the icon layer, drawn after MTab so it stays on top.
        Progs.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(14, 6, 46, 38), Nothing)
        g.ReleaseHdc(hdc)

        'Draw Results
        PictureBox6.Image = MyBitmap

        'Dispose of things
        g.Dispose()
        MyBitmap = Nothing
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Builds the slider with the Peeps icon, following the same layer order as Create_Slider_Home.
    ''' </summary>
    Private Sub Create_Slider_Conts()
        'This combines 2 images and draws them to the picturebox
        Dim MyBitmap As New Bitmap(60, 45)
        Dim g As Graphics = Graphics.FromImage(MyBitmap)
        If whichpanel = 1 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        ElseIf whichpanel = 2 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        ElseIf whichpanel = 3 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        ElseIf whichpanel = 4 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        ElseIf whichpanel = 5 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        End If
        g.DrawImage(PictureBox1.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, -7, 60, 45), GraphicsUnit.Pixel)

        Dim hdc As IntPtr = g.GetHdc
        MTab.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, 60, 45), Nothing)
        ' Peeps is the only layer unique to this method.
        Peeps.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(14, 6, 46, 38), Nothing)
        g.ReleaseHdc(hdc)

        'Draw Results
        PictureBox6.Image = MyBitmap
        'Dispose of things
        g.Dispose()
        ' The collection runs here before the local is cleared. Since PictureBox6 still references
        ' the new bitmap, this order does not change what is reclaimed.
        GC.Collect()
        MyBitmap = Nothing
    End Sub

    ''' <summary>
    ''' Builds the slider with the Weath icon, following the same layer order and device context
    ''' handling as the other Create_Slider_ methods.
    ''' </summary>
    Private Sub Create_Slider_Weather()
        'This combines 2 images and draws them to the picturebox
        Dim MyBitmap As New Bitmap(60, 45)
        Dim g As Graphics = Graphics.FromImage(MyBitmap)
        If whichpanel = 1 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        ElseIf whichpanel = 2 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        ElseIf whichpanel = 3 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        ElseIf whichpanel = 4 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        ElseIf whichpanel = 5 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        End If

        g.DrawImage(PictureBox1.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, -7, 60, 45), GraphicsUnit.Pixel)

        Dim hdc As IntPtr = g.GetHdc
        MTab.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, 60, 45), Nothing)
        ' Weath is drawn after MTab, inside the same icon rectangle used by every slider.
        Weath.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(14, 6, 46, 38), Nothing)
        g.ReleaseHdc(hdc)

        'Draw Results
        PictureBox6.Image = MyBitmap

        'Dispose of things
        g.Dispose()
        ' As in Create_Slider_Conts, the collection comes before the local is cleared; the new
        ' bitmap survives either way through PictureBox6.
        GC.Collect()

        MyBitmap = Nothing
    End Sub

    ''' <summary>
    ''' Builds the slider with the Inter icon, following the same layer order as the other
    ''' Create_Slider_ methods.
    ''' </summary>
    Private Sub Create_Slider_Web()
        'This combines 2 images and draws them to the picturebox
        Dim MyBitmap As New Bitmap(60, 45)
        Dim g As Graphics = Graphics.FromImage(MyBitmap)
        If whichpanel = 1 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        ElseIf whichpanel = 2 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        ElseIf whichpanel = 3 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        ElseIf whichpanel = 4 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        ElseIf whichpanel = 5 Then
            g.DrawImage(HomeBack.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, PictureBox6.Top, PictureBox6.Width, PictureBox6.Height), GraphicsUnit.Pixel)
        End If

        g.DrawImage(PictureBox1.Image, New Rectangle(0, 0, 60, 45), New Rectangle(PictureBox6.Left, -7, 60, 45), GraphicsUnit.Pixel)

        Dim hdc As IntPtr = g.GetHdc
        MTab.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, 60, 45), Nothing)
        ' Inter is the topmost layer and must be drawn before ReleaseHdc, while the device context
        ' is still held.
        Inter.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(14, 6, 46, 38), Nothing)
        g.ReleaseHdc(hdc)

        'Draw Results
        PictureBox6.Image = MyBitmap

        'Dispose of things
        g.Dispose()
        GC.Collect()
        ' Only the local is cleared here; PictureBox6 keeps displaying the bitmap until something
        ' else replaces its Image.
        MyBitmap = Nothing
    End Sub

End Class
