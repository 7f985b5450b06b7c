' Lays out the form's launcher and favorites controls. Load_Progs gives eighteen program controls
' one shared context menu and a common size, runs the creation routines for the first nine, blanks
' the images of the other nine, and places the second nine 240 pixels to the right of the first
' nine. Load_Favs fills four favorite slots from consecutive Favorite entries of the loaded XML
' document, starting at the index in FavInt, and copies the first slot into the preview. Both
' methods read state set elsewhere: the position points, ProgWidth, ProgHeight, xmldoc, FavInt and
' MyDirectory must be ready before they run.
Imports System.Drawing.Imaging
Imports Microsoft.WindowsMobile.PocketOutlook
Imports Microsoft.WindowsMobile.Status
Imports Microsoft.Win32
Imports OpenNETCF.Drawing.Imaging
Imports System.Xml

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "- App Dimension Declarations -"

#End Region

#Region "- Programs -"

#Region "- General Program Functions -"
    ''' <summary>
    ''' Every size and location below is read from ProgWidth, ProgHeight and Prog1xy to Prog9xy at
    ''' call time, so those must be set first.
    ''' </summary>
    Private Sub Load_Progs()

        ' All eighteen controls share the one ContextMenu1 instance, so any change to that menu's
        ' items shows on every program control.
        Program1.ContextMenu = ContextMenu1
        Program2.ContextMenu = ContextMenu1
        Program3.ContextMenu = ContextMenu1
        Program4.ContextMenu = ContextMenu1
        Program5.ContextMenu = ContextMenu1
        Program6.ContextMenu = ContextMenu1
        Program7.ContextMenu = ContextMenu1
        Program8.ContextMenu = ContextMenu1
        Program9.ContextMenu = ContextMenu1

        Program10.ContextMenu = ContextMenu1
        Program11.ContextMenu = ContextMenu1
        Program12.ContextMenu = ContextMenu1
        Program13.ContextMenu = ContextMenu1
        Program14.ContextMenu = ContextMenu1
        Program15.ContextMenu = ContextMenu1
        Program16.ContextMenu = ContextMenu1
        Program17.ContextMenu = ContextMenu1
        Program18.ContextMenu = ContextMenu1

        Program1.Size = New System.Drawing.Size(ProgWidth, ProgHeight)
        Program2.Size = New System.Drawing.Size(ProgWidth, ProgHeight)
        Program3.Size = New System.Drawing.Size(ProgWidth, ProgHeight)
        Program4.Size = New System.Drawing.Size(ProgWidth, ProgHeight)
        Program5.Size = New System.Drawing.Size(ProgWidth, ProgHeight)
        Program6.Size = New System.Drawing.Size(ProgWidth, ProgHeight)
        Program7.Size = New System.Drawing.Size(ProgWidth, ProgHeight)
        Program8.Size = New System.Drawing.Size(ProgWidth, ProgHeight)
        Program9.Size = New System.Drawing.Size(ProgWidth, ProgHeight)

        Program10.Size = New System.Drawing.Size(ProgWidth, ProgHeight)
        Program11.Size = New System.Drawing.Size(ProgWidth, ProgHeight)
        Program12.Size = New System.Drawing.Size(ProgWidth, ProgHeight)
        Program13.Size = New System.Drawing.Size(ProgWidth, ProgHeight)
        Program14.Size = New System.Drawing.Size(ProgWidth, ProgHeight)
        Program15.Size = New System.Drawing.Size(ProgWidth, ProgHeight)
        Program16.Size = New System.Drawing.Size(ProgWidth, ProgHeight)
        Program17.Size = New System.Drawing.Size(ProgWidth, ProgHeight)
        Program18.Size = New System.Drawing.Size(ProgWidth, ProgHeight)

        ' Only the first nine slots go through a creation routine; slots 10 to 18 are left with no
        ' image just below.
        Program1_Create()
        Program2_Create()
        Program3_Create()
        Program4_Create()
        Program5_Create()
        Program6_Create()
        Program7_Create()
        Program8_Create()
        Program9_Create()

        Program10.Image = Nothing
        Program11.Image = Nothing
        Program12.Image = Nothing
        Program13.Image = Nothing
        Program14.Image = Nothing
        Program15.Image = Nothing
        Program16.Image = Nothing
        Program17.Image = Nothing
        Program18.Image = Nothing

        Program1.Location = Prog1xy
        Program2.Location = Prog2xy
        Program3.Location = Prog3xy
        Program4.Location = Prog4xy
        Program5.Location = Prog5xy
        Program6.Location = Prog6xy
        Program7.Location = Prog7xy
        Program8.Location = Prog8xy
        Program9.Location = Prog9xy
        ' Each of Program10 to Program18 takes the matching slot's point from the first nine,
        ' moved 240 pixels right on the same row; Prog1xy at (10, 20) puts Program10 at (250, 20).
        Program10.Location = New Point(Prog1xy.X + 240, Prog1xy.Y)
        Program11.Location = New Point(Prog2xy.X + 240, Prog2xy.Y)
        Program12.Location = New Point(Prog3xy.X + 240, Prog3xy.Y)
        Program13.Location = New Point(Prog4xy.X + 240, Prog4xy.Y)
        Program14.Location = New Point(Prog5xy.X + 240, Prog5xy.Y)
        Program15.Location = New Point(Prog6xy.X + 240, Prog6xy.Y)
        Program16.Location = New Point(Prog7xy.X + 240, Prog7xy.Y)
        Program17.Location = New Point(Prog8xy.X + 240, Prog8xy.Y)
        Program18.Location = New Point(Prog9xy.X + 240, Prog9xy.Y)

        ' Forces a collection right after the old images of slots 10 to 18 were dropped, so they
        ' are released at once rather than at a later collection.
        GC.Collect()

    End Sub
#End Region

#End Region

#Region "- Favorites -"

#Region "- General Favorites Functions"
    ''' <summary>
    ''' Reads entries FavInt to FavInt + 3 of the Favorites element; with FavInt = 5 that is
    ''' Favorite5 to Favorite8. If any of those child elements is absent, the indexer yields Nothing
    ''' and the GetAttribute call throws, so FavInt + 3 must stay within the stored entries.
    ''' </summary>
    Private Sub Load_Favs()

        FavReference = xmldoc.DocumentElement("Favorites")("Favorite" & FavInt.ToString).GetAttribute("img")
        ' Swaps the #@MusicFlo# token for MyDirectory, so stored paths are rebuilt against that
        ' directory at load time; FavReference is not declared here and keeps the fourth path
        ' after the method ends.
        FavReference = FavReference.Replace("#@MusicFlo#", MyDirectory)
        Dim FavImage As Image = New Bitmap(FavReference)
        Dim UrlRef As String = xmldoc.DocumentElement("Favorites")("Favorite" & FavInt.ToString).GetAttribute("url")
        Favorite1.Image = FavImage
        ' Tag holds the url attribute and Name the name attribute, so later code can read both
        ' from the control alone; the image file must exist or the Bitmap constructor throws.
        Favorite1.Tag = UrlRef
        Favorite1.Name = xmldoc.DocumentElement("Favorites")("Favorite" & FavInt.ToString).GetAttribute("name")

        FavReference = xmldoc.DocumentElement("Favorites")("Favorite" & (FavInt + 1).ToString).GetAttribute("img")
        FavReference = FavReference.Replace("#@MusicFlo#", MyDirectory)
        FavImage = New Bitmap(FavReference)
        UrlRef = xmldoc.DocumentElement("Favorites")("Favorite" & (FavInt + 1).ToString).GetAttribute("url")
        Favorite2.Image = FavImage
        Favorite2.Tag = UrlRef
        Favorite2.Name = xmldoc.DocumentElement("Favorites")("Favorite" & (FavInt + 1).ToString).GetAttribute("name")

        FavReference = xmldoc.DocumentElement("Favorites")("Favorite" & (FavInt + 2).ToString).GetAttribute("img")
        FavReference = FavReference.Replace("#@MusicFlo#", MyDirectory)
        FavImage = New Bitmap(FavReference)
        UrlRef = xmldoc.DocumentElement("Favorites")("Favorite" & (FavInt + 2).ToString).GetAttribute("url")
        Favorite3.Image = FavImage
        Favorite3.Tag = UrlRef
        Favorite3.Name = xmldoc.DocumentElement("Favorites")("Favorite" & (FavInt + 2).ToString).GetAttribute("name")

        FavReference = xmldoc.DocumentElement("Favorites")("Favorite" & (FavInt + 3).ToString).GetAttribute("img")
        FavReference = FavReference.Replace("#@MusicFlo#", MyDirectory)
        FavImage = New Bitmap(FavReference)
        UrlRef = xmldoc.DocumentElement("Favorites")("Favorite" & (FavInt + 3).ToString).GetAttribute("url")
        Favorite4.Image = FavImage
        Favorite4.Tag = UrlRef
        Favorite4.Name = xmldoc.DocumentElement("Favorites")("Favorite" & (FavInt + 3).ToString).GetAttribute("name")

        ' The preview starts on the first of the four loaded entries, copying its image, url and
        ' name.
        FavoritePreview.Image = Favorite1.Image
        FavoritePreview.Tag = Favorite1.Tag
        PreviewLabel.Text = Favorite1.Name

        ' Each BringToFront raises that control above those raised before it, so the label sits
        ' over the preview image and the up and down buttons end on top of all of them.
        FavoritePreview.BringToFront()
        Favorite1.BringToFront()
        Favorite2.BringToFront()
        Favorite3.BringToFront()
        Favorite4.BringToFront()
        PreviewLabel.BringToFront()

        FavoriteUp.BringToFront()
        FavoriteDown.BringToFront()

        ' Clears only the local reference; the four bitmaps stay alive through the controls that
        ' hold them.
        FavImage = Nothing

    End Sub
#End Region

#End Region

End Class
