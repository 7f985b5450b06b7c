' Declares the controls, per-instance state and native coredll and aygshell entry points of a
' Windows Mobile form, whose only logic here is disposal. Controls sit in WithEvents fields, so
' any handler in this partial class with a matching Handles clause is wired to them automatically.
' The plain fields hold screen, contact, weather, timer and layout state that every method of the
' class shares. They start at their type defaults (0, False, Nothing, empty structures) until
' assigned. Dispose releases the component container before the base form tears down its window.
Option Explicit On 
Imports System
Imports Microsoft.WindowsCE.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading
Imports Microsoft.WindowsMobile.Status
Imports Microsoft.Win32
Imports Microsoft.WindowsMobile.PocketOutlook

Imports System.Xml

Imports System.Media

Imports OpenNETCF.Drawing.Imaging
Imports OpenNETCF.Drawing


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Dispose(True) comes from an explicit Dispose call and Dispose(False) from finalization;
        ' managed components are released only in the first case, and components stays Nothing
        ' when no container-backed component was created, hence the check.
        If disposing AndAlso components IsNot Nothing Then
            ' Disposing the container disposes each component that was added to it.
            components.Dispose()
        End If
        ' Base disposal runs in both cases and runs last, so the form's window and child controls
        ' are destroyed after the contained components.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can bind to this menu; it is reachable
    ''' only through this field.
    ''' </summary>
    Private mainMenu1 As System.Windows.Forms.MainMenu
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handlers can change these
    ''' controls directly without Control.Invoke.
    ''' </summary>
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents ContactPreview As System.Windows.Forms.PictureBox
    Friend WithEvents ContactLabel As System.Windows.Forms.Label
    Friend WithEvents FavCancel As System.Windows.Forms.Button
    Friend WithEvents BackGroundPanel As System.Windows.Forms.Panel
    Friend WithEvents BGText As System.Windows.Forms.TextBox
    Friend WithEvents BGButton As System.Windows.Forms.Button
    Friend WithEvents HomeBack As System.Windows.Forms.PictureBox
    Friend WithEvents BackPreview As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenu4 As System.Windows.Forms.ContextMenu
    Friend WithEvents BackLabel As System.Windows.Forms.Label
    Friend WithEvents BackCancelButton As System.Windows.Forms.Button
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents BackClearButton As System.Windows.Forms.Button
    Friend WithEvents BackModeButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Ten PictureBoxes, Program9 through Program18, declared out of numeric order; declaration
    ''' order has no effect on their placement.
    ''' </summary>
    Friend WithEvents Program9 As System.Windows.Forms.PictureBox
    Friend WithEvents Program14 As System.Windows.Forms.PictureBox
    Friend WithEvents Program13 As System.Windows.Forms.PictureBox
    Friend WithEvents Program18 As System.Windows.Forms.PictureBox
    Friend WithEvents Program17 As System.Windows.Forms.PictureBox
    Friend WithEvents Program15 As System.Windows.Forms.PictureBox
    Friend WithEvents Program16 As System.Windows.Forms.PictureBox
    Friend WithEvents Program10 As System.Windows.Forms.PictureBox
    Friend WithEvents Program12 As System.Windows.Forms.PictureBox
    Friend WithEvents Program11 As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ContCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ContComLab As System.Windows.Forms.Label
    Friend WithEvents ProgCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ProgComLab As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents FavComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FavComLab As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ContDispLabel As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents EmailCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ProgCancel As System.Windows.Forms.Button
    Friend WithEvents ContextMenu5 As System.Windows.Forms.ContextMenu
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents OCancelButton As System.Windows.Forms.Button
    Friend WithEvents OCallButton As System.Windows.Forms.Button
    Friend WithEvents OtherNumberList As System.Windows.Forms.ListBox
    Friend WithEvents S2PBox As System.Windows.Forms.PictureBox
    Friend WithEvents WeatherConfigPanel As System.Windows.Forms.Panel
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents CityLabel As System.Windows.Forms.Label
    Friend WithEvents StateLabel As System.Windows.Forms.Label
    Friend WithEvents CountryLabel As System.Windows.Forms.Label
    Friend WithEvents ContLabel As System.Windows.Forms.Label
    Friend WithEvents CityText As System.Windows.Forms.TextBox
    Friend WithEvents StateText As System.Windows.Forms.TextBox
    Friend WithEvents CountryText As System.Windows.Forms.TextBox
    Friend WithEvents ContText As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenu6 As System.Windows.Forms.ContextMenu
    ''' <summary>
    ''' EnglishRadio and MetricRadio are true RadioButtons, so placed in the same container,
    ''' checking one unchecks the other automatically.
    ''' </summary>
    Friend WithEvents EnglishRadio As System.Windows.Forms.RadioButton
    Friend WithEvents MetricRadio As System.Windows.Forms.RadioButton
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents WeatherSetPic As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents StatusBar As System.Windows.Forms.PictureBox
    Friend WithEvents ContClear As System.Windows.Forms.Button
    Friend WithEvents ProgClear As System.Windows.Forms.Button
    Friend WithEvents TopBar As System.Windows.Forms.PictureBox
    Friend WithEvents PreviewLabel As System.Windows.Forms.Label
    Friend WithEvents FavoriteDown As System.Windows.Forms.PictureBox
    Friend WithEvents FavoriteUp As System.Windows.Forms.PictureBox
    Friend WithEvents Favorite4 As System.Windows.Forms.PictureBox
    Friend WithEvents Favorite3 As System.Windows.Forms.PictureBox
    Friend WithEvents Favorite2 As System.Windows.Forms.PictureBox
    Friend WithEvents FavoritePreview As System.Windows.Forms.PictureBox
    Friend WithEvents Favorite1 As System.Windows.Forms.PictureBox
    Friend WithEvents Datesetlabel As System.Windows.Forms.Label
    Friend WithEvents AMsetlabel As System.Windows.Forms.Label
    Friend WithEvents Clocksetlabel As System.Windows.Forms.Label
    Friend WithEvents TopBarText As System.Windows.Forms.TextBox
    Friend WithEvents TobBarButton As System.Windows.Forms.Button
    Friend WithEvents CalendarTree As System.Windows.Forms.TreeView
    Friend WithEvents EventBox As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Despite their names, the Date, AM and Hour "radio buttons" are CheckBoxes, so nothing in the
    ''' framework keeps each pair mutually exclusive; only code can leave one of a pair checked.
    ''' </summary>
    Friend WithEvents DateRadioButton2 As System.Windows.Forms.CheckBox
    Friend WithEvents DateRadioButton1 As System.Windows.Forms.CheckBox
    Friend WithEvents AMRadioButton2 As System.Windows.Forms.CheckBox
    Friend WithEvents AMRadioButton1 As System.Windows.Forms.CheckBox
    Friend WithEvents HourRadioButton2 As System.Windows.Forms.CheckBox
    Friend WithEvents HourRadioButton1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ProgNameText As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents UpdateCombo As System.Windows.Forms.ComboBox
    Friend WithEvents DSTCheckBox As System.Windows.Forms.CheckBox

#Region "Declared Variables"

    ''' <summary>
    ''' DateTime is a value type, so time starts at DateTime.MinValue, not Nothing.
    ''' </summary>
    Private time As DateTime
    Private DSTEnabled As Boolean
    'time
    Private whichcity As String
    ' To blend settings screens
    Private imblending As Integer
    Private front As Integer
    ' To move home screen
    Private homemoving As Integer
    'Weather images
    Private fiveday As Image
    'Get sys information
    Private conditionsnow As Image
    ''' <summary>
    ''' Integer and Boolean fields here start at 0 and False, and String fields at Nothing, so any
    ''' read before assignment sees those defaults.
    ''' </summary>
    Private Signal As Integer
    Private Profile As Boolean
    Private Service As String
    Private BT As Boolean
    Private WiFi As Boolean
    Private Alarm As Integer
    Private Appointment As String
    'Check for updates
    Private updatewaitminute As Integer
    'The timer notification box
    Private ringerboxthere As Integer

    'Timezone Stuff
    Private theUTCTime As Date '' the date time


    ' The time zone information
    Private localZone As TimeZone

    ' Zone index
    Private TheZone As Integer
    ' The Zone constants
    Private Const GMTZone As Integer = 1
    ''' <summary>
    ''' TheZone is a plain Integer, so nothing limits it to these named values.
    ''' </summary>
    Private Const TOKZONE As Integer = 2
    Private Const ATHZONE As Integer = 3

    ''' <summary>
    ''' IImage is the OpenNETCF wrapper over an image decoded by the Windows CE imaging factory; it
    ''' is drawn onto a device context with its own Draw method rather than through
    ''' Graphics.DrawImage.
    ''' </summary>
    Private MTab As IImage
    Private MainHome As IImage
    Private Progs As IImage
    Private Peeps As IImage
    Private Weath As IImage
    Private Inter As IImage

    Private totalprogs As Integer
    Private totalconts As Integer
    Private totalfavs As Integer
    Private updateref As String

    Private ContactClearNumber As Integer

    Private AppTag As String
    Private AppParam As String

    ''' <summary>
    ''' Rectangle is a value type, so rect starts as an empty rectangle at 0,0 rather than Nothing.
    ''' </summary>
    Private rect As Rectangle
    ''' <summary>
    ''' A StringFormat holds the alignment and line settings that Graphics.DrawString uses, so one
    ''' configured instance can be reused for every draw.
    ''' </summary>
    Private timedraws1 As StringFormat

    Private thischar As Integer
    Private deletethis As String
    Private AppRef As String
    ''' <summary>
    ''' Raw device-context handle for the native blit calls below; a handle taken with
    ''' Graphics.GetHdc has to be given back with ReleaseHdc before that Graphics is used again.
    ''' </summary>
    Private hdc As IntPtr
    Private isdown As Integer

    Private OldSound As SoundType
    Private weatherbackchanged As Integer
    Private S2PUp As Integer
    Private S2PClicked As Integer
    Private S2PClick2 As Integer
    Private PlayMovin As Integer
    Private PlayMovin2 As Integer
    Private CurrentCondidions As Integer
    Private IsMetric As Integer
    Private MyLocation As String
    ''' <summary>
    ''' LogFont describes a font by height, weight, escapement and face name; Font.FromLogFont turns
    ''' it into a Font, which exposes settings such as rotated text that the Font constructor lacks.
    ''' </summary>
    Private lf As Microsoft.WindowsCE.Forms.LogFont
    Private wf As Microsoft.WindowsCE.Forms.LogFont
    Private wf2 As Microsoft.WindowsCE.Forms.LogFont
    Private MyDirectory As String
    Private ContactsLoaded As Integer
    Private currenttimezone As Integer
    Private rect1 As Rectangle
    Private rect2 As Rectangle
    Private rect3 As Rectangle
    Private rect4 As Rectangle
    Private rect5 As Rectangle
    Public shouldbeontop As Integer
    ''' <summary>
    ''' ImageAttributes can carry a color key that Graphics.DrawImage applies, so pixels of that
    ''' color are drawn as transparent.
    ''' </summary>
    Private attrp As System.Drawing.Imaging.ImageAttributes
    Private img As IImage
    Private ppressed As IImage
    Private DrawHour As Integer
    Private DrawMinute As Integer
    Private WhichBack As Integer
    Private BGRef As String
    Private progmax As Integer
    Private contactmax As Integer
    Private favmax As Integer
    Private WhichFav As Integer
    Private contmovin As Integer
    Private contx As Integer
    Private clicked2 As Integer
    Private ContactNumber As Integer
    Private WhichContact As Integer
    Private whatami As Integer
    Private TextPath As String
    Private Progsys As Bitmap
    Private ActualPath As String
    Private DirName As String


#End Region


#Region "API Declaratiosn"

    ''' <summary>
    ''' Sends a window message synchronously and returns the target's result; with WM_COMMAND (273,
    ''' hex 111), wParam carries the command identifier.
    ''' </summary>
    <DllImport("coredll.dll")> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, _
    ByVal Msg As UInt32, ByVal wParam As IntPtr, _
    ByVal lParam As IntPtr) As IntPtr
    End Function 'SendMessage


    ''' <summary>
    ''' Raster operation that copies source pixels to the destination unchanged, passed as dwRop to
    ''' BitBlt.
    ''' </summary>
    Const SRCCOPY As Integer = &HCC0020

    ''' <summary>
    ''' Brings the given window to the front and gives it input focus; it returns False when that
    ''' fails.
    ''' </summary>
    <DllImport("coredll.dll")> _
    Private Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
    End Function
    <DllImport("coredll.dll")> _
    Private Shared Function GetForegroundWindow() As IntPtr
    End Function
    <DllImport("coredll.dll")> _
    Private Shared Function GetDesktopWindow() As IntPtr
    End Function
    ''' <summary>
    ''' Returns whether standard or daylight time is in effect, or that this is unknown, and fills
    ''' the structure; a ByVal argument lets the native side write into it only when
    ''' Time_Zone_Information is a class, since then a reference is marshaled.
    ''' </summary>
    <DllImport("coredll.dll")> _
    Private Shared Function GetTimeZoneInformation( _
    ByVal lptimezoneinformation As Time_Zone_Information) As Integer
    End Function 'GetTimeZoneInformation
    Private Const WM_COMMAND As Integer = 273
    ''' <summary>
    ''' Resolves the shortcut file named in szShortcut to its target command line in sztarget; cbMax
    ''' is the capacity of sztarget in characters, so the builder has to be created at least that
    ''' large.
    ''' </summary>
    <DllImport("coredll.dll")> _
    Private Shared Function SHGetShortcutTarget(ByVal szShortcut As StringBuilder, ByVal sztarget As StringBuilder, ByVal cbMax As Integer) As Boolean
    End Function

    ''' <summary>
    ''' Assigns the sound for a system sound event from a filled SNDFILEINFO; it returns an HRESULT,
    ''' where 0 means success.
    ''' </summary>
    <DllImport("aygshell.dll", SetLastError:=True)> _
    Private Shared Function SndSetSound(ByVal seSoundEvent As SoundEvent, ByRef pSoundFileInfo As SNDFILEINFO, ByVal fSuppressUI As Boolean) As UInt32
    End Function
    ''' <summary>
    ''' Reads the current sound for an event into the structure passed ByRef, so a setting can be
    ''' captured and later put back with SndSetSound.
    ''' </summary>
    <DllImport("aygshell.dll", SetLastError:=True)> _
    Private Shared Function SndGetSound(ByVal seSoundEvent As SoundEvent, ByRef pSoundFileInfo As SNDFILEINFO) As UInt32
    End Function

    ''' <summary>
    ''' Copies a rectangle between device contexts with per-pixel or constant alpha as described by
    ''' BlendFunction; unlike BitBlt it stretches when the source and destination sizes differ.
    ''' </summary>
    <DllImport("coredll.dll")> _
    Public Shared Function AlphaBlend( _
        ByVal hdcDest As IntPtr, _
        ByVal xDest As Integer, _
        ByVal yDest As Integer, _
        ByVal cxDest As Integer, _
        ByVal cyDest As Integer, _
        ByVal hdcSrc As IntPtr, _
        ByVal xSrc As Integer, _
        ByVal ySrc As Integer, _
        ByVal cxSrc As Integer, _
        ByVal cySrc As Integer, _
        ByVal blendFunction As BlendFunction) As Integer
    End Function
    ''' <summary>
    ''' Fills battery and external-power status; fUpdate True asks the driver for fresh values
    ''' instead of cached ones, and a return of 0 means failure.
    ''' </summary>
    <DllImport("coredll")> _
    Private Shared Function GetSystemPowerStatusEx( _
                ByVal lpSystemPowerStatus As SYSTEM_POWER_STATUS_EX, _
                ByVal fUpdate As Boolean) As UInt32
    End Function

    ''' <summary>
    ''' Aliases the wide-character FindWindowW export that coredll provides; it returns IntPtr.Zero
    ''' when no top-level window matches both class and title.
    ''' </summary>
    Public Declare Function FindWindow Lib "Coredll" Alias "FindWindowW" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr

    ''' <summary>
    ''' Copies a block of pixels from hdcSrc to hdc with the raster operation dwRop, such as SRCCOPY
    ''' above; width and height apply to both sides, so there is no stretching.
    ''' </summary>
    Public Declare Function BitBlt Lib "coredll.dll" (ByVal hdc As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean

    'Explorer Stuff
    <DllImport("coredll.dll")> _
    Private Shared Function ExtractIconEx(ByVal libname As String, ByVal iconIndex As Integer, ByVal largeIcon() As IntPtr, ByVal smallIcon() As IntPtr, ByVal nIcons As Integer) As Integer
    End Function
    ''' <summary>
    ''' Constants without an As clause take Integer from their literals.
    ''' </summary>
    Const icoOpen = 0
    Const icoClose = 1
    Const icoFile = 2

    ''' <summary>
    ''' Writes the folder path into lpszPath, which must already have room for a full path
    ''' (MAX_PATH, 260 characters); a nonzero fCreate creates the folder if it is absent, and a
    ''' nonzero return means success.
    ''' </summary>
    <DllImport("coredll.dll")> _
    Private Shared Function SHGetSpecialFolderPath(ByVal hwndOwner As IntPtr, ByVal lpszPath As System.Text.StringBuilder, ByVal nFolder As Integer, ByVal fCreate As Integer) As Integer
    End Function
    ''' <summary>
    ''' Standard shell folder identifiers: 0 desktop, 2 Start menu Programs, 5 My Documents, 6
    ''' Favorites, 7 Startup, 38 Program Files.
    ''' </summary>
    Const CSIDL_DESKTOP = 0
    Const CSIDL_FAVORITES = 6
    Const CSIDL_PERSONAL = 5
    Const CSIDL_PROGRAM_FILES = 38
    Const CSIDL_PROGRAMS = 2
    Const CSIDL_STARTUP = 7

    'Weather
    Const W_Sunny = 0
    ''' <summary>
    ''' Weather condition codes; no name is given to 1, so a condition value of 1 matches none of
    ''' these constants.
    ''' </summary>
    Const W_Cloudy = 2
    Const W_Rainy = 3
    Const W_Partly = 4
    Const W_Snow = 5
    Const W_Fog = 6
    Const W_Thunder = 7
    Const W_Hurricane = 8
    Const W_Nasty = 9
    Const W_Mostly = 10

    Private pathName As String

#End Region

    Private Random1 As Integer
    Private Random2 As Integer
    Private Random3 As Integer
    Private Random4 As Integer
    ''' <summary>
    ''' Public, unlike most state here, so any class holding a reference to this form can read or
    ''' set it.
    ''' </summary>
    Public thisone As Integer


    Private ChangedProgram As Integer

#Region "Theable Items"
    'Theable items

    Private previewpath As String

    'contact images
    Public firstpic As String
    Public secondpic As String


#End Region

#Region "Neta Items"
    'Neta Items

    'Neta Priveate variables
    Private ProgSaveNumber As String

    Private FavReference As String

    Private timed As Integer
    ' The strings in the timer
    Private hour As String
    Private minute As String
    ' The real maybe ints
    Private rhour As Integer
    Private rminute As Integer
    'Draw on the screen

    Private imaging As Image

    ''contacts stuff
    Private contactlist As Microsoft.WindowsMobile.PocketOutlook.ContactCollection
    ''' <summary>
    ''' OutlookSession opens the Pocket Outlook store and implements IDisposable; contact
    ''' collections are read through such a session, so it has to stay open while they are in use.
    ''' </summary>
    Private newoutlook As Microsoft.WindowsMobile.PocketOutlook.OutlookSession

    'fav steup
    Public FavInt As Integer

    'time controls
    Private tod As String 'AM or pm



    'image variable for weather preview items
    Private ProgNumber As Integer
    Private ProgString As String
    Private preview As Image

    'movin around the main menus
    Private isleft As Integer
    Private clicked As Integer
    Private movin As Integer
    'settings menu
    Private whichpanel As Integer
    ' Place to find the url for the browser
    Private browser As String

    ' set up the xml document for support
    Private xmldoc As XmlDocument
    ''' <summary>
    ''' Four separate XmlDocuments, so each one can load and save its own file without affecting the
    ''' others.
    ''' </summary>
    Private xmlconfig As XmlDocument
    Private xmlweatherdoc As XmlDocument
    Private xmlcalendar As XmlDocument
    'XML End

    'the contacts are in the touch panels
    Private App As Image

#End Region

    Private EmailAccount As String

    Private constantAlpha As Bitmap

    Private ContactSaveNumber As Integer
    'Get the text out of it
    Private progtext As String
    ''Sizes of icons
    Private ProgHeight As Integer
    Private ProgWidth As Integer
    Private ContHeight As Integer
    Private ContWidth As Integer

    ''System status information
    Private BatteryLevel As String


    ''' <summary>
    ''' Nine fixed positions each for program and contact icons are stored as separate Point fields
    ''' rather than an array, so code has to pick each one by name.
    ''' </summary>
    Private Prog1xy As Point
    Private Prog2xy As Point
    Private Prog3xy As Point
    Private Prog4xy As Point
    Private Prog5xy As Point
    Private Prog6xy As Point
    Private Prog7xy As Point
    Private Prog8xy As Point
    Private Prog9xy As Point

    Private Cont1xy As Point
    Private Cont2xy As Point
    Private Cont3xy As Point
    Private Cont4xy As Point
    Private Cont5xy As Point
    Private Cont6xy As Point
    Private Cont7xy As Point
    Private Cont8xy As Point
    Private Cont9xy As Point

    ''' <summary>
    ''' Each box is a location plus a size, which together give the rectangle used to draw it or
    ''' test a tap against it.
    ''' </summary>
    Private HourBoxXY As Point
    Private HourBoxSize As Size
    Private MinuteBoxXY As Point
    Private MinuteBoxSize As Size

    'S2pBox blending stuff
    Private S2PHere As Integer

    'Interactive program variabls
    Private CallNum As String
    Private MailNum As String
    Private SMSNum As String
    Private VMailNum As String


    'System information
    Private DataFont As Font
    Private TestREct As Rectangle
    Private IsPlaying As Integer
    Private AlbumPic As String
    Private CurrentTitle As String
    Private BringTheComms As Integer

    Private updatewait As Integer
    Private hdect As IntPtr

    Private s2font As Microsoft.WindowsCE.Forms.LogFont
    ''' <summary>
    ''' Created by the field initializer when the form is constructed, before the constructor body
    ''' runs; InputPanel controls the soft input panel, and setting its Enabled property shows or
    ''' hides it.
    ''' </summary>
    Private InputPanel1 As New Microsoft.WindowsCE.Forms.InputPanel

End Class
