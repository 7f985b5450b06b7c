' Builds the bitmaps for eight program tiles, Program11 to Program18, from entries in xmldoc. Each
' ProgramNN_Create method runs the same steps with its own offset. It reads the entry
' Program(ProgNumber+k) under Programs and paints the matching crop of HomeBack's image. It then
' draws the entry's icon over that crop, writes the entry's name, and stores the bitmap, path and
' param on the tile control. ProgNumber is the shared base index, so each method must be called
' again after it changes to refresh its tile. AppRef, img, hdc, attrp and timedraws1 are form
' fields that every call overwrites, so two of these methods running at the same time would
' interfere.
Imports OpenNETCF.Drawing
Imports Microsoft.WindowsMobile.Status
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.WindowsMobile.PocketOutlook
Imports System
Imports System.Xml
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net.Sockets

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Code "

    ''' <summary>
    ''' Fills tile Program11 from entry offset 1 against the Prog2xy crop. For example, with
    ''' ProgNumber = 0 it reads element Program1, and with ProgNumber = 8 it reads Program9.
    ''' </summary>
    Public Sub Program11_Create()
        ' The bitmap is 32bpp RGB with no alpha channel, so the finished tile is fully opaque. Any
        ' see-through look comes only from first copying the background region into it.
        Dim MainImage As New Bitmap(Me.ProgWidth, Me.ProgHeight, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
        Dim g As Graphics

        Dim Factory As New OpenNETCF.Drawing.Imaging.ImagingFactory

        g = Graphics.FromImage(MainImage)

        ' DocumentElement("Programs") and Item(...) each return the first child element of that
        ' name. If the entry is absent, Item returns Nothing and GetAttribute throws a
        ' NullReferenceException, so the XML needs an element for every index this method asks
        ' for.
        AppRef = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 1).ToString).GetAttribute("img")
        ' Replaces the placeholder token in the stored path with MyDirectory, so entries written
        ' with the token resolve inside that folder.
        AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)

        ' Copies the ProgWidth by ProgHeight region of HomeBack's image starting at Prog2xy into
        ' the tile at 0,0, at 1:1 scale. For example, Prog2xy = (10, 40) with a 60 by 70 tile
        ' copies source pixels x 10 to 69 and y 40 to 109.
        g.DrawImage(Me.HomeBack.Image, New Rectangle(0, 0, Me.ProgWidth, Me.ProgHeight), New Rectangle(Me.Prog2xy.X, Me.Prog2xy.Y, Me.ProgWidth, Me.ProgHeight), GraphicsUnit.Pixel)

        ' A syscreated value of exactly "0" selects the native imaging path. Any other value loads
        ' the file as a Bitmap and draws it with magenta keying.
        If xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 1).ToString).GetAttribute("syscreated") = "0" Then
            ' Decodes AppRef into the shared img field, replacing whatever the previous tile left
            ' there.
            Factory.CreateImageFromFile(AppRef, img)
            ' While the device context is held, the Graphics object must not be used. ReleaseHdc
            ' therefore has to come before DrawString below, or that call fails.
            hdc = g.GetHdc()
            ' The destination RECT spans the whole tile, so the decoded image is scaled to
            ' ProgWidth by ProgHeight whatever its own size.
            img.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, Me.ProgWidth, Me.ProgHeight), Nothing)
            g.ReleaseHdc(hdc)
        Else
            ' A key range of a single colour makes exactly the magenta pixels transparent, which
            ' lets the background crop show through them.
            Me.attrp.SetColorKey(Color.Magenta, Color.Magenta)
            ' Unlike the native path, this copies the source rectangle 0,0,ProgWidth,ProgHeight
            ' without scaling, so only the top-left tile-sized area of the file is used.
            g.DrawImage(New Bitmap(AppRef), New Rectangle(0, 0, Me.ProgWidth, Me.ProgHeight), 0, 0, Me.ProgWidth, Me.ProgHeight, GraphicsUnit.Pixel, Me.attrp)
        End If

        ' timedraws1 is a shared format, so both alignments are set on every call and the label
        ' does not depend on how other code left them.
        Me.timedraws1.Alignment = StringAlignment.Center
        Me.timedraws1.LineAlignment = StringAlignment.Far
        ' With Center and Far alignment, the point (30, 58) becomes the horizontal centre and the
        ' bottom edge of the text. A longer name grows equally to the left and right of x 30.
        g.DrawString(xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 1).ToString).GetAttribute("name"), New Font("Arial", 7, FontStyle.Regular), New SolidBrush(Color.White), 30, 58, Me.timedraws1)

        ' The control now holds the bitmap, and setting MainImage to Nothing below drops only the
        ' local reference.
        Program11.Image = MainImage

        ' Tag keeps the entry's path and Name keeps its param string, so code that reads the tile
        ' later finds both on the control. The control's Name is rewritten on every rebuild.
        Program11.Tag = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 1).ToString).GetAttribute("path")
        Program11.Name = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 1).ToString).GetAttribute("param")
        MainImage = Nothing

        ' Disposing g frees only the drawing surface; the bitmap stays in use by Program11.
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Same steps as Program11_Create for tile Program12, with entry offset 2 and background crop
    ''' Prog3xy. With ProgNumber = 4 it reads element Program6.
    ''' </summary>
    Public Sub Program12_Create()
        Dim MainImage As New Bitmap(Me.ProgWidth, Me.ProgHeight, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
        Dim g As Graphics

        Dim Factory As New OpenNETCF.Drawing.Imaging.ImagingFactory

        g = Graphics.FromImage(MainImage)

        AppRef = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 2).ToString).GetAttribute("img")
        AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)

        ' The crop origin comes from Prog3xy, so moving this tile on the home screen means
        ' changing that point to keep the backdrop aligned.
        g.DrawImage(Me.HomeBack.Image, New Rectangle(0, 0, Me.ProgWidth, Me.ProgHeight), New Rectangle(Me.Prog3xy.X, Me.Prog3xy.Y, Me.ProgWidth, Me.ProgHeight), GraphicsUnit.Pixel)

        If xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 2).ToString).GetAttribute("syscreated") = "0" Then
            ' After this call img holds Program12's icon until the next tile with syscreated "0"
            ' is built.
            Factory.CreateImageFromFile(AppRef, img)
            hdc = g.GetHdc()
            img.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, Me.ProgWidth, Me.ProgHeight), Nothing)
            g.ReleaseHdc(hdc)
        Else
            Me.attrp.SetColorKey(Color.Magenta, Color.Magenta)
            g.DrawImage(New Bitmap(AppRef), New Rectangle(0, 0, Me.ProgWidth, Me.ProgHeight), 0, 0, Me.ProgWidth, Me.ProgHeight, GraphicsUnit.Pixel, Me.attrp)
        End If

        Me.timedraws1.Alignment = StringAlignment.Center
        Me.timedraws1.LineAlignment = StringAlignment.Far
        g.DrawString(xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 2).ToString).GetAttribute("name"), New Font("Arial", 7, FontStyle.Regular), New SolidBrush(Color.White), 30, 58, Me.timedraws1)

        Program12.Image = MainImage

        Program12.Tag = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 2).ToString).GetAttribute("path")
        Program12.Name = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 2).ToString).GetAttribute("param")
        MainImage = Nothing

        g.Dispose()
    End Sub

    ''' <summary>
    ''' Same steps for tile Program13, with entry offset 3 and crop Prog4xy. With ProgNumber = 0 it
    ''' reads element Program3.
    ''' </summary>
    Public Sub Program13_Create()
        Dim MainImage As New Bitmap(Me.ProgWidth, Me.ProgHeight, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
        Dim g As Graphics

        Dim Factory As New OpenNETCF.Drawing.Imaging.ImagingFactory

        g = Graphics.FromImage(MainImage)

        AppRef = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 3).ToString).GetAttribute("img")
        AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)

        g.DrawImage(Me.HomeBack.Image, New Rectangle(0, 0, Me.ProgWidth, Me.ProgHeight), New Rectangle(Me.Prog4xy.X, Me.Prog4xy.Y, Me.ProgWidth, Me.ProgHeight), GraphicsUnit.Pixel)

        ' The test is an exact string comparison, so values such as "00" or " 0" take the Bitmap
        ' branch.
        If xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 3).ToString).GetAttribute("syscreated") = "0" Then
            Factory.CreateImageFromFile(AppRef, img)
            hdc = g.GetHdc()
            img.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, Me.ProgWidth, Me.ProgHeight), Nothing)
            g.ReleaseHdc(hdc)
        Else
            ' attrp is a shared ImageAttributes, and the key is set on every call, so a change
            ' made to it elsewhere does not carry into this tile.
            Me.attrp.SetColorKey(Color.Magenta, Color.Magenta)
            g.DrawImage(New Bitmap(AppRef), New Rectangle(0, 0, Me.ProgWidth, Me.ProgHeight), 0, 0, Me.ProgWidth, Me.ProgHeight, GraphicsUnit.Pixel, Me.attrp)
        End If

        Me.timedraws1.Alignment = StringAlignment.Center
        Me.timedraws1.LineAlignment = StringAlignment.Far
        g.DrawString(xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 3).ToString).GetAttribute("name"), New Font("Arial", 7, FontStyle.Regular), New SolidBrush(Color.White), 30, 58, Me.timedraws1)

        Program13.Image = MainImage

        Program13.Tag = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 3).ToString).GetAttribute("path")
        Program13.Name = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 3).ToString).GetAttribute("param")
        MainImage = Nothing

        g.Dispose()
    End Sub

    ''' <summary>
    ''' Same steps for tile Program14, with entry offset 4 and crop Prog5xy. With ProgNumber = 8 it
    ''' reads element Program12.
    ''' </summary>
    Public Sub Program14_Create()
        Dim MainImage As New Bitmap(Me.ProgWidth, Me.ProgHeight, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
        Dim g As Graphics

        Dim Factory As New OpenNETCF.Drawing.Imaging.ImagingFactory

        g = Graphics.FromImage(MainImage)

        AppRef = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 4).ToString).GetAttribute("img")
        AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)

        ' The source rectangle starts at Prog5xy and has the tile's size, so the point must leave
        ' ProgWidth by ProgHeight pixels inside HomeBack's image for a full copy.
        g.DrawImage(Me.HomeBack.Image, New Rectangle(0, 0, Me.ProgWidth, Me.ProgHeight), New Rectangle(Me.Prog5xy.X, Me.Prog5xy.Y, Me.ProgWidth, Me.ProgHeight), GraphicsUnit.Pixel)

        If xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 4).ToString).GetAttribute("syscreated") = "0" Then
            Factory.CreateImageFromFile(AppRef, img)
            hdc = g.GetHdc()
            img.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, Me.ProgWidth, Me.ProgHeight), Nothing)
            g.ReleaseHdc(hdc)
        Else
            Me.attrp.SetColorKey(Color.Magenta, Color.Magenta)
            g.DrawImage(New Bitmap(AppRef), New Rectangle(0, 0, Me.ProgWidth, Me.ProgHeight), 0, 0, Me.ProgWidth, Me.ProgHeight, GraphicsUnit.Pixel, Me.attrp)
        End If

        Me.timedraws1.Alignment = StringAlignment.Center
        Me.timedraws1.LineAlignment = StringAlignment.Far
        ' The label font is fixed at 7-point Arial in white, whatever the tile's size.
        g.DrawString(xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 4).ToString).GetAttribute("name"), New Font("Arial", 7, FontStyle.Regular), New SolidBrush(Color.White), 30, 58, Me.timedraws1)

        Program14.Image = MainImage

        Program14.Tag = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 4).ToString).GetAttribute("path")
        Program14.Name = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 4).ToString).GetAttribute("param")
        MainImage = Nothing

        g.Dispose()
    End Sub

    ''' <summary>
    ''' Same steps for tile Program15, with entry offset 5 and crop Prog6xy. With ProgNumber = 0 it
    ''' reads element Program5.
    ''' </summary>
    Public Sub Program15_Create()
        Dim MainImage As New Bitmap(Me.ProgWidth, Me.ProgHeight, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
        Dim g As Graphics

        Dim Factory As New OpenNETCF.Drawing.Imaging.ImagingFactory

        g = Graphics.FromImage(MainImage)

        AppRef = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 5).ToString).GetAttribute("img")
        AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)

        g.DrawImage(Me.HomeBack.Image, New Rectangle(0, 0, Me.ProgWidth, Me.ProgHeight), New Rectangle(Me.Prog6xy.X, Me.Prog6xy.Y, Me.ProgWidth, Me.ProgHeight), GraphicsUnit.Pixel)

        If xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 5).ToString).GetAttribute("syscreated") = "0" Then
            Factory.CreateImageFromFile(AppRef, img)
            hdc = g.GetHdc()
            img.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, Me.ProgWidth, Me.ProgHeight), Nothing)
            g.ReleaseHdc(hdc)
        Else
            Me.attrp.SetColorKey(Color.Magenta, Color.Magenta)
            ' The file at AppRef is loaded again on every call, so replacing that file changes the
            ' icon at the next rebuild.
            g.DrawImage(New Bitmap(AppRef), New Rectangle(0, 0, Me.ProgWidth, Me.ProgHeight), 0, 0, Me.ProgWidth, Me.ProgHeight, GraphicsUnit.Pixel, Me.attrp)
        End If

        Me.timedraws1.Alignment = StringAlignment.Center
        Me.timedraws1.LineAlignment = StringAlignment.Far
        g.DrawString(xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 5).ToString).GetAttribute("name"), New Font("Arial", 7, FontStyle.Regular), New SolidBrush(Color.White), 30, 58, Me.timedraws1)

        Program15.Image = MainImage

        Program15.Tag = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 5).ToString).GetAttribute("path")
        Program15.Name = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 5).ToString).GetAttribute("param")
        MainImage = Nothing

        g.Dispose()
    End Sub

    ''' <summary>
    ''' Same steps for tile Program16, with entry offset 6 and crop Prog7xy. With ProgNumber = 2 it
    ''' reads element Program8.
    ''' </summary>
    Public Sub Program16_Create()
        Dim MainImage As New Bitmap(Me.ProgWidth, Me.ProgHeight, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
        Dim g As Graphics

        Dim Factory As New OpenNETCF.Drawing.Imaging.ImagingFactory

        g = Graphics.FromImage(MainImage)

        AppRef = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 6).ToString).GetAttribute("img")
        AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)

        g.DrawImage(Me.HomeBack.Image, New Rectangle(0, 0, Me.ProgWidth, Me.ProgHeight), New Rectangle(Me.Prog7xy.X, Me.Prog7xy.Y, Me.ProgWidth, Me.ProgHeight), GraphicsUnit.Pixel)

        If xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 6).ToString).GetAttribute("syscreated") = "0" Then
            Factory.CreateImageFromFile(AppRef, img)
            hdc = g.GetHdc()
            ' The RECT covers the full tile here too, so the icon is stretched to ProgWidth by
            ' ProgHeight.
            img.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, Me.ProgWidth, ProgHeight), Nothing)
            g.ReleaseHdc(hdc)
        Else
            Me.attrp.SetColorKey(Color.Magenta, Color.Magenta)
            g.DrawImage(New Bitmap(AppRef), New Rectangle(0, 0, Me.ProgWidth, Me.ProgHeight), 0, 0, Me.ProgWidth, Me.ProgHeight, GraphicsUnit.Pixel, Me.attrp)
        End If

        Me.timedraws1.Alignment = StringAlignment.Center
        Me.timedraws1.LineAlignment = StringAlignment.Far
        g.DrawString(xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 6).ToString).GetAttribute("name"), New Font("Arial", 7, FontStyle.Regular), New SolidBrush(Color.White), 30, 58, Me.timedraws1)

        Program16.Image = MainImage

        Program16.Tag = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 6).ToString).GetAttribute("path")
        ' The param string becomes this control's Name, replacing any name it had before.
        Program16.Name = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 6).ToString).GetAttribute("param")
        MainImage = Nothing

        g.Dispose()
    End Sub

    ''' <summary>
    ''' Same steps for tile Program17, with entry offset 7 and crop Prog8xy. With ProgNumber = 0 it
    ''' reads element Program7.
    ''' </summary>
    Public Sub Program17_Create()
        Dim MainImage As New Bitmap(Me.ProgWidth, Me.ProgHeight, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
        Dim g As Graphics

        Dim Factory As New OpenNETCF.Drawing.Imaging.ImagingFactory

        g = Graphics.FromImage(MainImage)


        AppRef = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 7).ToString).GetAttribute("img")
        AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)

        g.DrawImage(Me.HomeBack.Image, New Rectangle(0, 0, Me.ProgWidth, Me.ProgHeight), New Rectangle(Me.Prog8xy.X, Me.Prog8xy.Y, Me.ProgWidth, Me.ProgHeight), GraphicsUnit.Pixel)

        If xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 7).ToString).GetAttribute("syscreated") = "0" Then
            ' The native branch scales the whole decoded image into the tile, while the Bitmap
            ' branch below crops it, so the same file can look different depending on syscreated.
            Factory.CreateImageFromFile(AppRef, img)
            hdc = g.GetHdc()
            img.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, Me.ProgWidth, Me.ProgHeight), Nothing)
            g.ReleaseHdc(hdc)
        Else
            Me.attrp.SetColorKey(Color.Magenta, Color.Magenta)
            g.DrawImage(New Bitmap(AppRef), New Rectangle(0, 0, Me.ProgWidth, Me.ProgHeight), 0, 0, Me.ProgWidth, Me.ProgHeight, GraphicsUnit.Pixel, Me.attrp)
        End If

        Me.timedraws1.Alignment = StringAlignment.Center
        Me.timedraws1.LineAlignment = StringAlignment.Far
        g.DrawString(xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 7).ToString).GetAttribute("name"), New Font("Arial", 7, FontStyle.Regular), New SolidBrush(Color.White), 30, 58, Me.timedraws1)

        Program17.Image = MainImage

        Program17.Tag = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 7).ToString).GetAttribute("path")
        Program17.Name = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 7).ToString).GetAttribute("param")
        MainImage = Nothing

        g.Dispose()
    End Sub

    ''' <summary>
    ''' Same steps for tile Program18, with the highest entry offset, 8, and crop Prog9xy. With
    ''' ProgNumber = 16 it reads element Program24, so running all eight methods needs entries up to
    ''' ProgNumber plus 8.
    ''' </summary>
    Public Sub Program18_Create()
        Dim MainImage As New Bitmap(Me.ProgWidth, Me.ProgHeight, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
        Dim g As Graphics

        Dim Factory As New OpenNETCF.Drawing.Imaging.ImagingFactory

        g = Graphics.FromImage(MainImage)

        AppRef = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 8).ToString).GetAttribute("img")
        AppRef = AppRef.Replace("#@MusicFlo#", MyDirectory)

        g.DrawImage(Me.HomeBack.Image, New Rectangle(0, 0, Me.ProgWidth, Me.ProgHeight), New Rectangle(Me.Prog9xy.X, Me.Prog9xy.Y, Me.ProgWidth, Me.ProgHeight), GraphicsUnit.Pixel)

        ' The entry is looked up again by name for each attribute. Every attribute read in this
        ' method therefore comes from the same element, Program(ProgNumber+8).
        If xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 8).ToString).GetAttribute("syscreated") = "0" Then
            Factory.CreateImageFromFile(AppRef, img)
            hdc = g.GetHdc()
            img.Draw(hdc, New OpenNETCF.Drawing.Imaging.RECT(0, 0, Me.ProgWidth, Me.ProgHeight), Nothing)
            g.ReleaseHdc(hdc)
        Else
            Me.attrp.SetColorKey(Color.Magenta, Color.Magenta)
            g.DrawImage(New Bitmap(AppRef), New Rectangle(0, 0, Me.ProgWidth, Me.ProgHeight), 0, 0, Me.ProgWidth, Me.ProgHeight, GraphicsUnit.Pixel, Me.attrp)
        End If

        Me.timedraws1.Alignment = StringAlignment.Center
        Me.timedraws1.LineAlignment = StringAlignment.Far
        ' Text is placed after the icon, so the name is always drawn on top of the image in both
        ' branches.
        g.DrawString(xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 8).ToString).GetAttribute("name"), New Font("Arial", 7, FontStyle.Regular), New SolidBrush(Color.White), 30, 58, Me.timedraws1)

        Program18.Image = MainImage

        Program18.Tag = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 8).ToString).GetAttribute("path")
        Program18.Name = xmldoc.DocumentElement("Programs").Item("Program" + (Me.ProgNumber + 8).ToString).GetAttribute("param")
        MainImage = Nothing

        ' Releases the drawing surface after all painting and after the bitmap, Tag and Name have
        ' been stored on Program18.
        g.Dispose()
    End Sub
#End Region
End Class
