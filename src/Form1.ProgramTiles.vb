' Builds the ten launcher tiles, Program1 to Program10, as off-screen bitmaps made from child
' entries of the Programs element in xmldoc. Every Create method runs the same steps in the same
' order: it copies a patch of HomeBack.Image as the backdrop, draws the entry's icon over it,
' prints the entry's name near the bottom, then gives the bitmap to the tile and stores the
' entry's path and param on it. Program2 to Program9 read entries ProgNumber + 1 to ProgNumber + 8
' with backdrops Prog2xy to Prog9xy. For example, ProgNumber = 11 gives Program2 the entry
' Program12 and Program9 the entry Program19. The methods overwrite shared form-level state
' (AppRef, hdc, attrp, timedraws1) on every call, so two calls must not interleave.
Imports OpenNETCF.Drawing.Imaging
Imports System.Drawing.Imaging
Imports System.Xml


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    'declare items for 10 slideshow icons

    ''' <summary>
    ''' This builds tile Program1 from the entry numbered ProgNumber itself, with its background from
    ''' Prog1xy, as Program10_Create does for Program10.
    ''' </summary>
    Sub Program1_Create()
        ' A new imaging factory is made on each call. It is used only on the syscreated = "0"
        ' branch, where it decodes the icon file through the OpenNETCF imaging wrapper.
        Dim ImgFact As ImagingFactory
        ImgFact = New ImagingFactoryClass()
        ' The tile is drawn into a fresh 32-bit bitmap the exact size of the tile, so every
        ' drawing step below works in coordinates from (0, 0) to (ProgWidth, ProgHeight).
        Dim bmp As Bitmap = New Bitmap(ProgWidth, ProgHeight, PixelFormat.Format32bppRgb)
        Dim gr As Graphics = Graphics.FromImage(bmp)
        ' Finds the child element named Program plus the number, e.g. Program7 when ProgNumber is
        ' 7. If no such element exists, the lookup gives Nothing and GetAttribute throws, so
        ' ProgNumber must name an existing entry.
        AppRef = xmldoc.DocumentElement("Programs")("Program" & ProgNumber.ToString).GetAttribute("img")
        ' The #@MusicFlo# token in the img attribute is replaced with MyDirectory, so the XML can
        ' hold icon paths relative to that folder. An img attribute that is missing leaves AppRef
        ' empty, and loading the icon then fails.
        AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
        Dim h As IImage
        ' The background patch at Prog1xy is copied in before the icon is drawn. Transparent or
        ' colour-keyed parts of the icon therefore show HomeBack.Image instead of the bitmap's
        ' blank starting pixels.
        gr.DrawImage(Me.HomeBack.Image, New Rectangle(0, 0, ProgWidth, ProgHeight), New Rectangle(Prog1xy.X, Prog1xy.Y, ProgWidth, ProgHeight), GraphicsUnit.Pixel)
        ' syscreated picks the decoder. Only the exact value "0" uses the imaging factory. Any
        ' other value, including a missing attribute (GetAttribute returns an empty string), takes
        ' the Bitmap path with a magenta colour key.
        If xmldoc.DocumentElement("Programs")("Program" & ProgNumber.ToString).GetAttribute("syscreated") = "0" Then
            ' CreateImageFromFile fills h by reference with the decoded icon.
            ImgFact.CreateImageFromFile(AppRef, h)
            ' While the HDC is held, nothing may be drawn through gr, so ReleaseHdc must follow
            ' the native Draw. Passing Nothing as the source rectangle draws the whole icon
            ' stretched to fill the tile.
            hdc = gr.GetHdc()
            h.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, ProgWidth, ProgHeight), Nothing)
            gr.ReleaseHdc(hdc)
        Else
            ' The DrawImage below skips pixels that are exactly magenta, letting the copied
            ' background show through. attrp is shared, so the key is set again on every call.
            attrp.SetColorKey(Color.Magenta, Color.Magenta)
            ' The source and destination rectangles are both ProgWidth by ProgHeight from (0, 0).
            ' This branch therefore draws the icon unscaled and cropped to the tile, unlike the
            ' stretched native draw above.
            gr.DrawImage(New Bitmap(AppRef), New Rectangle(0, 0, ProgWidth, ProgHeight), 0, 0, ProgWidth, ProgHeight, GraphicsUnit.Pixel, attrp)
        End If
        ' Both alignments are set on every call, so the label layout does not depend on how
        ' timedraws1 was last left.
        timedraws1.Alignment = StringAlignment.Center
        timedraws1.LineAlignment = StringAlignment.Far
        ' With centre alignment and far line alignment, the point (30, 58) serves as the label's
        ' horizontal centre and bottom edge. Names of any length stay centred on x = 30 and end at
        ' y = 58.
        gr.DrawString(xmldoc.DocumentElement("Programs")("Program" & ProgNumber.ToString).GetAttribute("name"), New Font("Arial", 7, FontStyle.Regular), New SolidBrush(Color.White), 30, 58, timedraws1)
        Program1.Image = bmp
        ' The tile carries its launch data: the path attribute goes in Tag, and the param
        ' attribute replaces the control's Name. Missing attributes store an empty string.
        Program1.Tag = xmldoc.DocumentElement("Programs")("Program" & ProgNumber.ToString).GetAttribute("path")
        Program1.Name = xmldoc.DocumentElement("Programs")("Program" & ProgNumber.ToString).GetAttribute("param")
        ' Only the Graphics is disposed. The bitmap must stay alive because Program1.Image now
        ' refers to it; clearing bmp only drops the local reference.
        gr.Dispose()
        bmp = Nothing
    End Sub

    ''' <summary>
    ''' Same steps as Program1_Create, shifted by one: it uses entry ProgNumber + 1 and backdrop
    ''' Prog2xy. For example, ProgNumber = 4 reads element Program5.
    ''' </summary>
    Sub Program2_Create()
        Dim ImgFact As ImagingFactory
        ImgFact = New ImagingFactoryClass()
        Dim bmp As Bitmap = New Bitmap(ProgWidth, ProgHeight, PixelFormat.Format32bppRgb)
        Dim gr As Graphics = Graphics.FromImage(bmp)
        ' The (ProgNumber + 1) offset must match in all five lookups below (img, syscreated, name,
        ' path, param), or the tile would mix attributes from two entries.
        AppRef = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 1).ToString).GetAttribute("img")
        AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
        Dim h As IImage

        ' The backdrop comes from Prog2xy, so this tile shows its own part of HomeBack.Image
        ' rather than Program1's.
        gr.DrawImage(Me.HomeBack.Image, New Rectangle(0, 0, ProgWidth, ProgHeight), New Rectangle(Prog2xy.X, Prog2xy.Y, ProgWidth, ProgHeight), GraphicsUnit.Pixel)
        'Draw image
        If xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 1).ToString).GetAttribute("syscreated") = "0" Then
            ImgFact.CreateImageFromFile(AppRef, h)
            hdc = gr.GetHdc()
            h.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, ProgWidth, ProgHeight), Nothing)
            gr.ReleaseHdc(hdc)
        Else
            attrp.SetColorKey(Color.Magenta, Color.Magenta)
            ' Same unscaled, magenta-keyed draw as in Program1_Create. attrp still holds the key
            ' from earlier calls, but it is set again anyway.
            gr.DrawImage(New Bitmap(AppRef), New Rectangle(0, 0, ProgWidth, ProgHeight), 0, 0, ProgWidth, ProgHeight, GraphicsUnit.Pixel, attrp)
        End If
        timedraws1.Alignment = StringAlignment.Center
        timedraws1.LineAlignment = StringAlignment.Far
        gr.DrawString(xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 1).ToString).GetAttribute("name"), New Font("Arial", 7, FontStyle.Regular), New SolidBrush(Color.White), 30, 58, timedraws1)
        Program2.Image = bmp

        Program2.Tag = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 1).ToString).GetAttribute("path")
        Program2.Name = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 1).ToString).GetAttribute("param")
        ' App is cleared after the tile is built. Program1_Create, Program3_Create and
        ' Program10_Create leave App as it is.
        App = Nothing
        gr.Dispose()
        bmp = Nothing
    End Sub

    ''' <summary>
    ''' Uses entry ProgNumber + 2 and backdrop Prog3xy. With ProgNumber = 4 it reads Program6.
    ''' </summary>
    Sub Program3_Create()
        Dim ImgFact As ImagingFactory
        ImgFact = New ImagingFactoryClass()
        Dim bmp As Bitmap = New Bitmap(ProgWidth, ProgHeight, PixelFormat.Format32bppRgb)
        Dim gr As Graphics = Graphics.FromImage(bmp)
        AppRef = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 2).ToString).GetAttribute("img")
        AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
        Dim h As OpenNETCF.Drawing.Imaging.IImage

        ' The backdrop is read from Prog3xy. If that point plus the tile size runs past
        ' HomeBack.Image, part of the tile is left without a background.
        gr.DrawImage(Me.HomeBack.Image, New Rectangle(0, 0, ProgWidth, ProgHeight), New Rectangle(Prog3xy.X, Prog3xy.Y, ProgWidth, ProgHeight), GraphicsUnit.Pixel)
        'Draw image
        If xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 2).ToString).GetAttribute("syscreated") = "0" Then
            ImgFact.CreateImageFromFile(AppRef, h)
            hdc = gr.GetHdc()
            h.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, ProgWidth, ProgHeight), Nothing)
            gr.ReleaseHdc(hdc)
        Else
            attrp.SetColorKey(Color.Magenta, Color.Magenta)
            gr.DrawImage(New Bitmap(AppRef), New Rectangle(0, 0, ProgWidth, ProgHeight), 0, 0, ProgWidth, ProgHeight, GraphicsUnit.Pixel, attrp)
        End If
        timedraws1.Alignment = StringAlignment.Center
        timedraws1.LineAlignment = StringAlignment.Far
        gr.DrawString(xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 2).ToString).GetAttribute("name"), New Font("Arial", 7, FontStyle.Regular), New SolidBrush(Color.White), 30, 58, timedraws1)
        Program3.Image = bmp
        Program3.Tag = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 2).ToString).GetAttribute("path")
        Program3.Name = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 2).ToString).GetAttribute("param")
        gr.Dispose()
        bmp = Nothing
    End Sub

    ''' <summary>
    ''' Uses entry ProgNumber + 3 and backdrop Prog4xy; with ProgNumber = 4 it reads Program7.
    ''' Declaring h before creating the factory changes nothing, because h is only set by
    ''' CreateImageFromFile.
    ''' </summary>
    Sub Program4_Create()
        Dim ImgFact As OpenNETCF.Drawing.Imaging.ImagingFactory
        Dim h As OpenNETCF.Drawing.Imaging.IImage

        ImgFact = New OpenNETCF.Drawing.Imaging.ImagingFactoryClass()
        Dim bmp As Bitmap = New Bitmap(ProgWidth, ProgHeight, PixelFormat.Format32bppRgb)
        Dim gr As Graphics = Graphics.FromImage(bmp)
        AppRef = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 3).ToString).GetAttribute("img")
        AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)

        gr.DrawImage(Me.HomeBack.Image, New Rectangle(0, 0, ProgWidth, ProgHeight), New Rectangle(Prog4xy.X, Prog4xy.Y, ProgWidth, ProgHeight), GraphicsUnit.Pixel)
        'Draw image
        If xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 3).ToString).GetAttribute("syscreated") = "0" Then
            ' If AppRef names a file that cannot be decoded, h receives no image and the Draw
            ' below fails.
            ImgFact.CreateImageFromFile(AppRef, h)
            hdc = gr.GetHdc()
            h.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, ProgWidth, ProgHeight), Nothing)
            gr.ReleaseHdc(hdc)
        Else
            attrp.SetColorKey(Color.Magenta, Color.Magenta)
            gr.DrawImage(New Bitmap(AppRef), New Rectangle(0, 0, ProgWidth, ProgHeight), 0, 0, ProgWidth, ProgHeight, GraphicsUnit.Pixel, attrp)
        End If
        timedraws1.Alignment = StringAlignment.Center
        timedraws1.LineAlignment = StringAlignment.Far
        gr.DrawString(xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 3).ToString).GetAttribute("name"), New Font("Arial", 7, FontStyle.Regular), New SolidBrush(Color.White), 30, 58, timedraws1)
        Program4.Image = bmp
        Program4.Tag = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 3).ToString).GetAttribute("path")
        Program4.Name = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 3).ToString).GetAttribute("param")
        App = Nothing
        gr.Dispose()
        bmp = Nothing
    End Sub

    ''' <summary>
    ''' Uses entry ProgNumber + 4 and backdrop Prog5xy. With ProgNumber = 4 it reads Program8.
    ''' </summary>
    Sub Program5_Create()
        Dim ImgFact As ImagingFactory
        ImgFact = New ImagingFactoryClass()
        Dim bmp As Bitmap = New Bitmap(ProgWidth, ProgHeight, PixelFormat.Format32bppRgb)
        Dim gr As Graphics = Graphics.FromImage(bmp)
        AppRef = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 4).ToString).GetAttribute("img")
        AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
        Dim h As OpenNETCF.Drawing.Imaging.IImage

        ' The Prog5xy patch is copied first so that both icon branches draw over the home
        ' background.
        gr.DrawImage(Me.HomeBack.Image, New Rectangle(0, 0, ProgWidth, ProgHeight), New Rectangle(Prog5xy.X, Prog5xy.Y, ProgWidth, ProgHeight), GraphicsUnit.Pixel)
        'Draw image
        If xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 4).ToString).GetAttribute("syscreated") = "0" Then
            ImgFact.CreateImageFromFile(AppRef, h)
            hdc = gr.GetHdc()
            h.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, ProgWidth, ProgHeight), Nothing)
            gr.ReleaseHdc(hdc)
        Else
            attrp.SetColorKey(Color.Magenta, Color.Magenta)
            gr.DrawImage(New Bitmap(AppRef), New Rectangle(0, 0, ProgWidth, ProgHeight), 0, 0, ProgWidth, ProgHeight, GraphicsUnit.Pixel, attrp)
        End If
        timedraws1.Alignment = StringAlignment.Center
        timedraws1.LineAlignment = StringAlignment.Far
        gr.DrawString(xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 4).ToString).GetAttribute("name"), New Font("Arial", 7, FontStyle.Regular), New SolidBrush(Color.White), 30, 58, timedraws1)
        ' The new bitmap replaces Program5.Image. The earlier image is not disposed here.
        Program5.Image = bmp
        Program5.Tag = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 4).ToString).GetAttribute("path")
        Program5.Name = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 4).ToString).GetAttribute("param")
        App = Nothing
        gr.Dispose()
        bmp = Nothing
    End Sub
    ''' <summary>
    ''' Uses entry ProgNumber + 5 and backdrop Prog6xy. With ProgNumber = 4 it reads Program9.
    ''' </summary>
    Sub Program6_Create()
        Dim ImgFact As ImagingFactory
        ImgFact = New ImagingFactoryClass()
        Dim bmp As Bitmap = New Bitmap(ProgWidth, ProgHeight, PixelFormat.Format32bppRgb)
        Dim gr As Graphics = Graphics.FromImage(bmp)
        AppRef = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 5).ToString).GetAttribute("img")
        AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
        Dim h As OpenNETCF.Drawing.Imaging.IImage

        gr.DrawImage(Me.HomeBack.Image, New Rectangle(0, 0, ProgWidth, ProgHeight), New Rectangle(Prog6xy.X, Prog6xy.Y, ProgWidth, ProgHeight), GraphicsUnit.Pixel)
        'Draw image
        If xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 5).ToString).GetAttribute("syscreated") = "0" Then
            ImgFact.CreateImageFromFile(AppRef, h)
            ' The HDC goes into the shared hdc field, so it must be released before any other tile
            ' method calls GetHdc.
            hdc = gr.GetHdc()
            h.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, ProgWidth, ProgHeight), Nothing)
            gr.ReleaseHdc(hdc)
        Else
            attrp.SetColorKey(Color.Magenta, Color.Magenta)
            gr.DrawImage(New Bitmap(AppRef), New Rectangle(0, 0, ProgWidth, ProgHeight), 0, 0, ProgWidth, ProgHeight, GraphicsUnit.Pixel, attrp)
        End If
        timedraws1.Alignment = StringAlignment.Center
        timedraws1.LineAlignment = StringAlignment.Far
        gr.DrawString(xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 5).ToString).GetAttribute("name"), New Font("Arial", 7, FontStyle.Regular), New SolidBrush(Color.White), 30, 58, timedraws1)
        Program6.Image = bmp
        ' Tag and Name are written only after the image is set, so if an earlier step throws, the
        ' tile keeps its previous launch data.
        Program6.Tag = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 5).ToString).GetAttribute("path")
        Program6.Name = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 5).ToString).GetAttribute("param")
        App = Nothing
        gr.Dispose()
        bmp = Nothing
    End Sub

    ''' <summary>
    ''' Uses entry ProgNumber + 6 and backdrop Prog7xy. With ProgNumber = 4 it reads Program10.
    ''' </summary>
    Sub Program7_Create()
        Dim ImgFact As ImagingFactory
        ImgFact = New ImagingFactoryClass()
        Dim bmp As Bitmap = New Bitmap(ProgWidth, ProgHeight, PixelFormat.Format32bppRgb)
        Dim gr As Graphics = Graphics.FromImage(bmp)
        AppRef = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 6).ToString).GetAttribute("img")
        AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
        Dim h As OpenNETCF.Drawing.Imaging.IImage
        gr.DrawImage(Me.HomeBack.Image, New Rectangle(0, 0, ProgWidth, ProgHeight), New Rectangle(Prog7xy.X, Prog7xy.Y, ProgWidth, ProgHeight), GraphicsUnit.Pixel)
        'Draw image
        If xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 6).ToString).GetAttribute("syscreated") = "0" Then
            ImgFact.CreateImageFromFile(AppRef, h)
            hdc = gr.GetHdc()
            h.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, ProgWidth, ProgHeight), Nothing)
            gr.ReleaseHdc(hdc)
        Else
            attrp.SetColorKey(Color.Magenta, Color.Magenta)
            gr.DrawImage(New Bitmap(AppRef), New Rectangle(0, 0, ProgWidth, ProgHeight), 0, 0, ProgWidth, ProgHeight, GraphicsUnit.Pixel, attrp)
        End If
        timedraws1.Alignment = StringAlignment.Center
        timedraws1.LineAlignment = StringAlignment.Far
        ' The label is drawn last, so it sits on top of both the backdrop and the icon.
        gr.DrawString(xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 6).ToString).GetAttribute("name"), New Font("Arial", 7, FontStyle.Regular), New SolidBrush(Color.White), 30, 58, timedraws1)
        Program7.Image = bmp
        Program7.Tag = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 6).ToString).GetAttribute("path")
        Program7.Name = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 6).ToString).GetAttribute("param")
        App = Nothing
        gr.Dispose()
        bmp = Nothing
    End Sub

    ''' <summary>
    ''' Uses entry ProgNumber + 7 and backdrop Prog8xy. With ProgNumber = 4 it reads Program11.
    ''' </summary>
    Sub Program8_Create()
        Dim ImgFact As ImagingFactory
        ImgFact = New ImagingFactoryClass()
        Dim bmp As Bitmap = New Bitmap(ProgWidth, ProgHeight, PixelFormat.Format32bppRgb)
        Dim gr As Graphics = Graphics.FromImage(bmp)
        AppRef = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 7).ToString).GetAttribute("img")
        AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
        Dim h As OpenNETCF.Drawing.Imaging.IImage
        gr.DrawImage(Me.HomeBack.Image, New Rectangle(0, 0, ProgWidth, ProgHeight), New Rectangle(Prog8xy.X, Prog8xy.Y, ProgWidth, ProgHeight), GraphicsUnit.Pixel)
        'Draw image
        If xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 7).ToString).GetAttribute("syscreated") = "0" Then
            ImgFact.CreateImageFromFile(AppRef, h)
            hdc = gr.GetHdc()
            h.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, ProgWidth, ProgHeight), Nothing)
            gr.ReleaseHdc(hdc)
        Else
            ' Icons loaded this way need magenta wherever the background should show, because no
            ' other transparency is applied on this branch.
            attrp.SetColorKey(Color.Magenta, Color.Magenta)
            gr.DrawImage(New Bitmap(AppRef), New Rectangle(0, 0, ProgWidth, ProgHeight), 0, 0, ProgWidth, ProgHeight, GraphicsUnit.Pixel, attrp)
        End If
        timedraws1.Alignment = StringAlignment.Center
        timedraws1.LineAlignment = StringAlignment.Far
        gr.DrawString(xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 7).ToString).GetAttribute("name"), New Font("Arial", 7, FontStyle.Regular), New SolidBrush(Color.White), 30, 58, timedraws1)
        Program8.Image = bmp
        Program8.Tag = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 7).ToString).GetAttribute("path")
        Program8.Name = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 7).ToString).GetAttribute("param")
        App = Nothing
        gr.Dispose()
        bmp = Nothing
    End Sub

    ''' <summary>
    ''' Uses entry ProgNumber + 8 and backdrop Prog9xy, the largest offset among these methods. With
    ''' ProgNumber = 4 it reads Program12, so the Programs element must hold entries up to
    ''' ProgNumber + 8.
    ''' </summary>
    Sub Program9_Create()
        Dim ImgFact As ImagingFactory
        ImgFact = New ImagingFactoryClass()
        Dim bmp As Bitmap = New Bitmap(ProgWidth, ProgHeight, PixelFormat.Format32bppRgb)
        Dim gr As Graphics = Graphics.FromImage(bmp)
        AppRef = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 8).ToString).GetAttribute("img")
        AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)
        Dim h As OpenNETCF.Drawing.Imaging.IImage
        gr.DrawImage(Me.HomeBack.Image, New Rectangle(0, 0, ProgWidth, ProgHeight), New Rectangle(Prog9xy.X, Prog9xy.Y, ProgWidth, ProgHeight), GraphicsUnit.Pixel)
        'Draw image
        If xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 8).ToString).GetAttribute("syscreated") = "0" Then
            ImgFact.CreateImageFromFile(AppRef, h)
            hdc = gr.GetHdc()
            ' The icon is stretched to ProgWidth by ProgHeight whatever its own size, so icons of
            ' other sizes come out distorted on this branch.
            h.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, ProgWidth, ProgHeight), Nothing)
            gr.ReleaseHdc(hdc)
        Else
            attrp.SetColorKey(Color.Magenta, Color.Magenta)
            gr.DrawImage(New Bitmap(AppRef), New Rectangle(0, 0, ProgWidth, ProgHeight), 0, 0, ProgWidth, ProgHeight, GraphicsUnit.Pixel, attrp)
        End If
        timedraws1.Alignment = StringAlignment.Center
        timedraws1.LineAlignment = StringAlignment.Far
        gr.DrawString(xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 8).ToString).GetAttribute("name"), New Font("Arial", 7, FontStyle.Regular), New SolidBrush(Color.White), 30, 58, timedraws1)
        Program9.Image = bmp
        Program9.Tag = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 8).ToString).GetAttribute("path")
        Program9.Name = xmldoc.DocumentElement("Programs")("Program" & (ProgNumber + 8).ToString).GetAttribute("param")
        App = Nothing
        gr.Dispose()
        bmp = Nothing
    End Sub

    ''' <summary>
    ''' Unlike the other tile methods, this one decodes into the form-level field img instead of a
    ''' local. img keeps the last icon decoded here after the call returns.
    ''' </summary>
    Sub Program10_Create()
        Dim ImgFact As ImagingFactory
        ImgFact = New ImagingFactoryClass()
        Dim bmp As Bitmap = New Bitmap(ProgWidth, ProgHeight, PixelFormat.Format32bppRgb)
        Dim gr As Graphics = Graphics.FromImage(bmp)
        AppRef = xmldoc.DocumentElement("Programs")("Program" & ProgNumber.ToString).GetAttribute("img")
        AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)

        gr.DrawImage(Me.HomeBack.Image, New Rectangle(0, 0, ProgWidth, ProgHeight), New Rectangle(Prog1xy.X, Prog1xy.Y, ProgWidth, ProgHeight), GraphicsUnit.Pixel)
        'Draw image
        If xmldoc.DocumentElement("Programs")("Program" & ProgNumber.ToString).GetAttribute("syscreated") = "0" Then
            ' img is filled by reference, replacing whatever it held before.
            ImgFact.CreateImageFromFile(AppRef, img)
            hdc = gr.GetHdc()
            img.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, ProgWidth, ProgHeight), Nothing)
            gr.ReleaseHdc(hdc)
        Else
            attrp.SetColorKey(Color.Magenta, Color.Magenta)
            gr.DrawImage(New Bitmap(AppRef), New Rectangle(0, 0, ProgWidth, ProgHeight), 0, 0, ProgWidth, ProgHeight, GraphicsUnit.Pixel, attrp)
        End If
        timedraws1.Alignment = StringAlignment.Center
        timedraws1.LineAlignment = StringAlignment.Far
        gr.DrawString(xmldoc.DocumentElement("Programs")("Program" & ProgNumber.ToString).GetAttribute("name"), New Font("Arial", 7, FontStyle.Regular), New SolidBrush(Color.White), 30, 58, timedraws1)
        Program10.Image = bmp
        Program10.Tag = xmldoc.DocumentElement("Programs")("Program" & ProgNumber.ToString).GetAttribute("path")
        Program10.Name = xmldoc.DocumentElement("Programs")("Program" & ProgNumber.ToString).GetAttribute("param")
        ' The order of clearing bmp and disposing gr makes no difference here, since
        ' Program10.Image still holds the bitmap.
        bmp = Nothing
        gr.Dispose()
    End Sub

End Class
