' Loads contact pictures from the XML document into two banks of nine picture controls, and slides
' those banks sideways to show the next page. Program1–Program9 form one bank and
' Program10–Program18 the other; at any time one bank sits in the visible slots and the other
' waits 240 pixels to the right. Move_Right checks which bank is at Prog1xy.X, moves the page
' index ProgNumber on by nine, lines the other bank up off to the right, and moves all eighteen
' left together. Load_Conts fills the first bank from the Contacts element starting at
' ContactNumber and sets the size and position of both banks.
Imports System.ComponentModel
Imports Microsoft.WindowsCE
Imports Microsoft.WindowsMobile
Imports System.Xml
Imports Microsoft.Win32
Imports Microsoft.WindowsMobile.Status
Imports OpenNETCF
Imports OpenNETCF.Drawing.Imaging
Imports OpenNETCF.Drawing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Pages forward one screen. It finds the visible bank by comparing its first control's Left
    ''' with Prog1xy.X, prepares the other bank, moves both 240 pixels left in six steps, then
    ''' clears the images of the bank that left the screen.
    ''' </summary>
    Private Sub Move_Right()
        ' A bank counts as visible only if its first control sits exactly on Prog1xy.X. If neither
        ' bank does, for example after Load_Conts placed Program1 at a different Cont1xy.X,
        ' nothing slides, but the top bar is still repainted and clicked is still reset.
        If Program1.Left = Prog1xy.X Then
            ' Wraps the page index. With progmax 18, ProgNumber 18 becomes -9 and then 0 on the
            ' next line. With ProgNumber 9 it simply becomes 18.
            If Me.ProgNumber = Me.progmax Then
                Me.ProgNumber = -9
            End If
            Me.ProgNumber = Me.ProgNumber + 9
            Program10_Create()
            Program11_Create()
            Program12_Create()
            Program13_Create()
            Program14_Create()
            Program15_Create()
            Program16_Create()
            Program17_Create()
            Program18_Create()
            ' Lines up the incoming bank exactly 240 pixels right of its target slots. Six steps
            ' of 40 bring it back to Prog1xy.X + 240 − 240 = Prog1xy.X, which is the position the
            ' next call tests for.
            Me.Program10.Left = Prog1xy.X + 240
            Me.Program11.Left = Prog2xy.X + 240
            Me.Program12.Left = Prog3xy.X + 240
            Me.Program13.Left = Prog4xy.X + 240
            Me.Program14.Left = Prog5xy.X + 240
            Me.Program15.Left = Prog6xy.X + 240
            Me.Program16.Left = Prog7xy.X + 240
            Me.Program17.Left = Prog8xy.X + 240
            Me.Program18.Left = Prog9xy.X + 240
            ' movin counts 0, −1, … −6, which gives six passes. The loop ends only when movin
            ' equals −6 exactly, so it must start at zero or above in whole steps.
            Me.movin = 0
            Do Until Me.movin = -6
                Me.Program1.Left = Me.Program1.Left - 40
                Me.Program2.Left = Me.Program2.Left - 40
                Me.Program3.Left = Me.Program3.Left - 40
                Me.Program4.Left = Me.Program4.Left - 40
                Me.Program5.Left = Me.Program5.Left - 40
                Me.Program6.Left = Me.Program6.Left - 40
                Me.Program7.Left = Me.Program7.Left - 40
                Me.Program8.Left = Me.Program8.Left - 40
                Me.Program9.Left = Me.Program9.Left - 40
                Me.Program10.Left = Me.Program10.Left - 40
                Me.Program11.Left = Me.Program11.Left - 40
                Me.Program12.Left = Me.Program12.Left - 40
                Me.Program13.Left = Me.Program13.Left - 40
                Me.Program14.Left = Me.Program14.Left - 40
                Me.Program15.Left = Me.Program15.Left - 40
                Me.Program16.Left = Me.Program16.Left - 40
                Me.Program17.Left = Me.Program17.Left - 40
                Me.Program18.Left = Me.Program18.Left - 40
                ' Lets the form repaint between steps so the movement can be seen. It also
                ' dispatches any input queued while the slide runs.
                Application.DoEvents()
                Me.movin = Me.movin - 1
            Loop
            ' The incoming bank's create routines run a second time now that the bank sits in the
            ' visible slots.
            Program10_Create()
            Program11_Create()
            Program12_Create()
            Program13_Create()
            Program14_Create()
            Program15_Create()
            Program16_Create()
            Program17_Create()
            Program18_Create()
            ' The outgoing bank now rests 240 pixels left of the slots. Dropping its images
            ' releases the bitmaps it held until it is prepared again on the next page turn.
            Me.Program1.Image = Nothing
            Me.Program2.Image = Nothing
            Me.Program3.Image = Nothing
            Me.Program4.Image = Nothing
            Me.Program5.Image = Nothing
            Me.Program6.Image = Nothing
            Me.Program7.Image = Nothing
            Me.Program8.Image = Nothing
            Me.Program9.Image = Nothing
            Me.movin = 0
        ElseIf Program10.Left = Prog1xy.X Then
            If Me.ProgNumber = Me.progmax Then
                Me.ProgNumber = -9
            End If
            Me.ProgNumber = Me.ProgNumber + 9
            Program1_Create()
            Program2_Create()
            Program3_Create()
            Program4_Create()
            Program5_Create()
            Program6_Create()
            Program7_Create()
            Program8_Create()
            Program9_Create()
            ' Lines up the first bank 240 pixels right of the slots, which is the offset the six
            ' 40-pixel steps remove.
            Me.Program1.Left = Prog1xy.X + 240
            Me.Program2.Left = Prog2xy.X + 240
            Me.Program3.Left = Prog3xy.X + 240
            Me.Program4.Left = Prog4xy.X + 240
            Me.Program5.Left = Prog5xy.X + 240
            Me.Program6.Left = Prog6xy.X + 240
            Me.Program7.Left = Prog7xy.X + 240
            Me.Program8.Left = Prog8xy.X + 240
            Me.Program9.Left = Prog9xy.X + 240
            Me.movin = 0
            Do Until Me.movin = -6
                Me.Program1.Left = Me.Program1.Left - 40
                Me.Program2.Left = Me.Program2.Left - 40
                Me.Program3.Left = Me.Program3.Left - 40
                Me.Program4.Left = Me.Program4.Left - 40
                Me.Program5.Left = Me.Program5.Left - 40
                Me.Program6.Left = Me.Program6.Left - 40
                Me.Program7.Left = Me.Program7.Left - 40
                Me.Program8.Left = Me.Program8.Left - 40
                Me.Program9.Left = Me.Program9.Left - 40
                Me.Program10.Left = Me.Program10.Left - 40
                Me.Program11.Left = Me.Program11.Left - 40
                Me.Program12.Left = Me.Program12.Left - 40
                Me.Program13.Left = Me.Program13.Left - 40
                Me.Program14.Left = Me.Program14.Left - 40
                Me.Program15.Left = Me.Program15.Left - 40
                Me.Program16.Left = Me.Program16.Left - 40
                Me.Program17.Left = Me.Program17.Left - 40
                Me.Program18.Left = Me.Program18.Left - 40
                Application.DoEvents()
                Me.movin = Me.movin - 1
            Loop
            Program1_Create()
            Program2_Create()
            Program3_Create()
            Program4_Create()
            Program5_Create()
            Program6_Create()
            Program7_Create()
            Program8_Create()
            Program9_Create()
            Me.Program10.Image = Nothing
            Me.Program11.Image = Nothing
            Me.Program12.Image = Nothing
            Me.Program13.Image = Nothing
            Me.Program14.Image = Nothing
            Me.Program15.Image = Nothing
            Me.Program16.Image = Nothing
            Me.Program17.Image = Nothing
            Me.Program18.Image = Nothing
            Me.movin = 0
        End If
        ' Runs whichever branch was taken, and also when neither was.
        Paint_TopBar()
        ' Resets clicked once the page turn has finished.
        clicked = 0
    End Sub
    ''' <summary>
    ''' VB's Mod takes the sign of the dividend, so −3 Mod 2 is −1 and gives False, while −4 gives
    ''' True. Zero counts as even.
    ''' </summary>
    Public Function IsEven(ByVal Number As Long) As Boolean
        IsEven = (Number Mod 2 = 0)
    End Function
    ''' <summary>
    ''' Fills Program1–Program9 with nine consecutive contacts starting at ContactNumber, gives all
    ''' eighteen controls the same size and menu, and returns both banks to their starting
    ''' positions.
    ''' </summary>
    Private Sub Load_Conts()
        ' All eighteen controls share one ContextMenu5 instance, so the menu's handlers receive
        ' the same menu whichever picture was pressed.
        Me.Program1.ContextMenu = Me.ContextMenu5
        Me.Program2.ContextMenu = Me.ContextMenu5
        Me.Program3.ContextMenu = Me.ContextMenu5
        Me.Program4.ContextMenu = Me.ContextMenu5
        Me.Program5.ContextMenu = Me.ContextMenu5
        Me.Program6.ContextMenu = Me.ContextMenu5
        Me.Program7.ContextMenu = Me.ContextMenu5
        Me.Program8.ContextMenu = Me.ContextMenu5
        Me.Program9.ContextMenu = Me.ContextMenu5
        Me.Program10.ContextMenu = Me.ContextMenu5
        Me.Program11.ContextMenu = Me.ContextMenu5
        Me.Program12.ContextMenu = Me.ContextMenu5
        Me.Program13.ContextMenu = Me.ContextMenu5
        Me.Program14.ContextMenu = Me.ContextMenu5
        Me.Program15.ContextMenu = Me.ContextMenu5
        Me.Program16.ContextMenu = Me.ContextMenu5
        Me.Program17.ContextMenu = Me.ContextMenu5
        Me.Program18.ContextMenu = Me.ContextMenu5
        Dim picloc As String
        Dim newImage As System.Drawing.Image
        ' Reads the root's Contacts child, then its Contact<N> child, then the img attribute. If
        ' that element is missing, Item returns Nothing and GetAttribute throws. If only the
        ' attribute is missing, the result is an empty string.
        picloc = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & Me.ContactNumber.ToString).GetAttribute("img")
        ' Expands the path token into the application's folder. For example, "#@MusicFlo#\a.bmp"
        ' with MyDirectory "\App" becomes "\App\a.bmp".
        picloc = picloc.Replace("#@MusicFlo#", Me.MyDirectory)
        ' Loads the file into a new Bitmap, which throws if the path is empty or not a readable
        ' image. The image this replaces is not disposed here.
        newImage = New System.Drawing.Bitmap(picloc)
        Me.Program1.Image = newImage
        ' The control's Name becomes its XML element name, and its Tag holds the number attribute
        ' as a string, which is empty if the attribute is absent.
        Me.Program1.Name = "Contact" & Me.ContactNumber.ToString
        Me.Program1.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & Me.ContactNumber.ToString).GetAttribute("number")
        ' The next eight controls use offsets 1 to 8. With ContactNumber 10 the bank shows
        ' Contact10 through Contact18, so all nine elements must exist.
        picloc = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (Me.ContactNumber + 1).ToString).GetAttribute("img")
        picloc = picloc.Replace("#@MusicFlo#", Me.MyDirectory)
        newImage = New System.Drawing.Bitmap(picloc)
        Me.Program2.Image = newImage
        Me.Program2.Name = "Contact" & (Me.ContactNumber + 1).ToString
        Me.Program2.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (Me.ContactNumber + 1).ToString).GetAttribute("number")
        picloc = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (Me.ContactNumber + 2).ToString).GetAttribute("img")
        picloc = picloc.Replace("#@MusicFlo#", Me.MyDirectory)
        newImage = New System.Drawing.Bitmap(picloc)
        Me.Program3.Image = newImage
        Me.Program3.Name = "Contact" & (Me.ContactNumber + 2).ToString
        Me.Program3.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (Me.ContactNumber + 2).ToString).GetAttribute("number")
        picloc = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (Me.ContactNumber + 3).ToString).GetAttribute("img")
        picloc = picloc.Replace("#@MusicFlo#", Me.MyDirectory)
        newImage = New System.Drawing.Bitmap(picloc)
        Me.Program4.Image = newImage
        Me.Program4.Name = "Contact" & (Me.ContactNumber + 3).ToString
        Me.Program4.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (Me.ContactNumber + 3).ToString).GetAttribute("number")
        picloc = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (Me.ContactNumber + 4).ToString).GetAttribute("img")
        picloc = picloc.Replace("#@MusicFlo#", Me.MyDirectory)
        newImage = New System.Drawing.Bitmap(picloc)
        Me.Program5.Image = newImage
        Me.Program5.Name = "Contact" & (Me.ContactNumber + 4).ToString
        Me.Program5.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (Me.ContactNumber + 4).ToString).GetAttribute("number")
        picloc = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (Me.ContactNumber + 5).ToString).GetAttribute("img")
        picloc = picloc.Replace("#@MusicFlo#", Me.MyDirectory)
        newImage = New System.Drawing.Bitmap(picloc)
        Me.Program6.Image = newImage
        Me.Program6.Name = "Contact" & (Me.ContactNumber + 5).ToString
        Me.Program6.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (Me.ContactNumber + 5).ToString).GetAttribute("number")
        picloc = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (Me.ContactNumber + 6).ToString).GetAttribute("img")
        picloc = picloc.Replace("#@MusicFlo#", Me.MyDirectory)
        newImage = New System.Drawing.Bitmap(picloc)
        Me.Program7.Image = newImage
        Me.Program7.Name = "Contact" & (Me.ContactNumber + 6).ToString
        Me.Program7.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (Me.ContactNumber + 6).ToString).GetAttribute("number")
        picloc = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (Me.ContactNumber + 7).ToString).GetAttribute("img")
        picloc = picloc.Replace("#@MusicFlo#", Me.MyDirectory)
        newImage = New System.Drawing.Bitmap(picloc)
        Me.Program8.Image = newImage
        Me.Program8.Name = "Contact" & (Me.ContactNumber + 7).ToString
        Me.Program8.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (Me.ContactNumber + 7).ToString).GetAttribute("number")
        picloc = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (Me.ContactNumber + 8).ToString).GetAttribute("img")
        picloc = picloc.Replace("#@MusicFlo#", Me.MyDirectory)
        newImage = New System.Drawing.Bitmap(picloc)
        Me.Program9.Image = newImage
        Me.Program9.Name = "Contact" & (Me.ContactNumber + 8).ToString
        Me.Program9.Tag = xmldoc.DocumentElement.Item("Contacts").Item("Contact" & (Me.ContactNumber + 8).ToString).GetAttribute("number")

        ' Resizes the second bank as well, although it gets no image here.
        Me.Program1.Size = New System.Drawing.Size(Me.ContWidth, Me.ContHeight)
        Me.Program2.Size = New System.Drawing.Size(Me.ContWidth, Me.ContHeight)
        Me.Program3.Size = New System.Drawing.Size(Me.ContWidth, Me.ContHeight)
        Me.Program4.Size = New System.Drawing.Size(Me.ContWidth, Me.ContHeight)
        Me.Program5.Size = New System.Drawing.Size(Me.ContWidth, Me.ContHeight)
        Me.Program6.Size = New System.Drawing.Size(Me.ContWidth, Me.ContHeight)
        Me.Program7.Size = New System.Drawing.Size(Me.ContWidth, Me.ContHeight)
        Me.Program8.Size = New System.Drawing.Size(Me.ContWidth, Me.ContHeight)
        Me.Program9.Size = New System.Drawing.Size(Me.ContWidth, Me.ContHeight)
        Me.Program10.Size = New System.Drawing.Size(Me.ContWidth, Me.ContHeight)
        Me.Program11.Size = New System.Drawing.Size(Me.ContWidth, Me.ContHeight)
        Me.Program12.Size = New System.Drawing.Size(Me.ContWidth, Me.ContHeight)
        Me.Program13.Size = New System.Drawing.Size(Me.ContWidth, Me.ContHeight)
        Me.Program14.Size = New System.Drawing.Size(Me.ContWidth, Me.ContHeight)
        Me.Program15.Size = New System.Drawing.Size(Me.ContWidth, Me.ContHeight)
        Me.Program16.Size = New System.Drawing.Size(Me.ContWidth, Me.ContHeight)
        Me.Program17.Size = New System.Drawing.Size(Me.ContWidth, Me.ContHeight)
        Me.Program18.Size = New System.Drawing.Size(Me.ContWidth, Me.ContHeight)

        ' The first bank goes to the Cont slots, not the Prog slots. Move_Right slides only when
        ' Program1.Left equals Prog1xy.X, so the two X positions must match for paging to work
        ' from this state.
        Me.Program1.Location = Cont1xy
        Me.Program2.Location = Cont2xy
        Me.Program3.Location = Cont3xy
        Me.Program4.Location = Cont4xy
        Me.Program5.Location = Cont5xy
        Me.Program6.Location = Cont6xy
        Me.Program7.Location = Cont7xy
        Me.Program8.Location = Cont8xy
        Me.Program9.Location = Cont9xy

        ' Puts the second bank 240 pixels right of the Prog slots, keeping their Y, which is the
        ' position Move_Right slides it in from.
        Me.Program10.Location = New System.Drawing.Point(Prog1xy.X + 240, Prog1xy.Y)
        Me.Program11.Location = New System.Drawing.Point(Prog2xy.X + 240, Prog2xy.Y)
        Me.Program12.Location = New System.Drawing.Point(Prog3xy.X + 240, Prog3xy.Y)
        Me.Program13.Location = New System.Drawing.Point(Prog4xy.X + 240, Prog4xy.Y)
        Me.Program14.Location = New System.Drawing.Point(Prog5xy.X + 240, Prog5xy.Y)
        Me.Program15.Location = New System.Drawing.Point(Prog6xy.X + 240, Prog6xy.Y)
        Me.Program16.Location = New System.Drawing.Point(Prog7xy.X + 240, Prog7xy.Y)
        Me.Program17.Location = New System.Drawing.Point(Prog8xy.X + 240, Prog8xy.Y)
        Me.Program18.Location = New System.Drawing.Point(Prog9xy.X + 240, Prog9xy.Y)
        ' The bitmaps replaced above are no longer referenced by these controls, and a forced
        ' collection lets their memory be reclaimed now rather than later.
        GC.Collect()
    End Sub
End Class
