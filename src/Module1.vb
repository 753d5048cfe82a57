' Holds the program's shared state in one module: the serial port object, eleven calibration
' pages, live engine readings, their min/max limits and status flags, all read and written
' directly by the forms. The mspb form, for example, derives injres from page5(162) and rescales
' page0, page3(10) and page7 whenever the injector resolution changes. Three helpers convert typed
' settings to stored bytes and format flags and temperatures for display.
Option Strict Off
Option Explicit On 
Imports System.IO

Module Module1

    ''' <summary>
    ''' Key codes are kept as plain Integers, so the Keys enum values are cast here.
    ''' </summary>
    Public upkey As Integer = Keys.PageUp
    Public downkey As Integer = Keys.PageDown
    ''' <summary>
    ''' The default of 64 matches the stored form used by mspb, stored byte * 4 + 4, for a byte of
    ''' 15; oldinjres keeps the previous value so tables can be scaled by oldinjres / injres.
    ''' </summary>
    Public oldinjres As Integer = 64
    Public injres As Integer = 64
    Public lopulsewidth As Integer = 0
    Public hipulsewidth As Integer = 0

    Public resetcauses As Integer = 0
    Public por As Integer = 0 'poweron reset
    Public exr As Integer = 0 'external reset
    Public bor As Integer = 0 'brownout reset
    Public wdr As Integer = 0 'watchdog reset
    Public jtr As Integer = 0 'jtag reset

    Public waitstatus As Integer = 0

 
    ''' <summary>
    ''' A VB array bound is the last index, so this holds 7 entries, indices 0 to 6.
    ''' </summary>
    Public password(6) As Integer
    Public ecuonline As Boolean = False
    Public keysitey As Integer = 0
    Public keysitex As Integer = 0
    Public numcyls(30) As Char
    ''' <summary>
    ''' The bound is &amp;H20000, so the buffer has 131073 bytes.
    ''' </summary>
    Public temparray(&H20000) As Byte
    Public firmwareupdating As Boolean = False
 
    Public m_CommPort As New Rs232
    Public cancelledupload As Boolean = False
    Public SDloggingstatus As Boolean = False
    Public loggingstatus As Boolean = False
    Public stoplogging As Boolean = False
    Public celsius As Boolean = True
    Public coolant As Integer = -20
    Public airtemperature As Integer = -20
    ''' <summary>
    ''' Each page has indices 0 to 256, 257 entries in all; mspb rescales only entries 0 to 251 of
    ''' page0 and page7.
    ''' </summary>
    Public page0(256) As Integer
    Public page1(256) As Integer
    Public page2(256) As Integer
    Public page3(256) As Integer
    Public page4(256) As Integer
    Public page5(256) As Integer
    Public page6(256) As Integer
    Public page7(256) As Integer
    Public page8(256) As Integer
    Public page9(256) As Integer
    Public page10(256) As Integer
    Public sddata(5) As Integer
    Public memaddress(4) As Integer
    Public sdblock(512) As Integer
    Public logsettings(24) As Integer
    Public lockstatus As Integer
    Public connectedicon As System.Drawing.Icon
    Public notconnectedicon As System.Drawing.Icon
    Public pagenum As Integer
    Public start_time As DateTime
    Public logout As StreamWriter
  
    Public tdcwindow As Integer
    Public wheelcount As Integer
    Public refsensor As Integer
 
    Public volts As Double
    Public rpm As Double
    Public closedthrottle As Double
    Public pulsewidth As Double
    Public maxrevs As Double
    Public advance As Double
    Public rpmbin As Double
    Public loadbin As Double
    Public tps As Double
    Public afr1 As Double
    Public afr2 As Double
    Public enginestatus3 As Double
    Public enginestatus As Double
    Public idleduty As Double
    Public deltaload As Double
    Public dwell As Double
    Public tpsraw As Double
    Public oxyadjust As Double
    Public oxytarget As Double
    Public airenrich As Double
    Public coolantenrich As Double
    Public pulsewidth2 As Double
    Public injopentime As Double
    Public enginestatus2 As Double

    Public closedthrottlemax, coolantmax, airtemperaturemax, tpsmax As Integer
    Public voltsmax As Double
    Public wotthrottle As Integer
    Public closedthrottlemin, coolantmin, airtemperaturemin, tpsmin As Integer
    Public voltsmin As Double
    Public minrevs As Integer

 
    Public pw1min, pw2min As Double
    Public duty1min, duty2min As Integer

    Public advancemin As Integer
    Public pw1max, pw2max As Double
    Public duty1max, duty2max As Integer
    Public advancemax As Integer
    Public duty1, duty2 As Double
    Public page As Integer
    Public calchanged As Boolean
    Public loadface As System.Drawing.TextureBrush

    Public mapmode As Boolean
    Public stagedactive As Boolean
    Public closedthrottleactive As Boolean
    Public openthrottleactive As Boolean
    Public airconactive As Boolean
    Public altitudeactive As Boolean

    Public sdcardfound As Boolean

    Public sw As StreamWriter

    Public memfilename As String

    Public memsteps As Integer
 
    Public ttres As Integer
    Public revtime As Integer
       
    Public rawclosedthrottle As Integer
    Public oxy1 As Integer
    Public oxy2 As Integer
    Public gotcranksensor As Boolean = False

    Public cranking As Boolean = True
    Public aseactive As Boolean = False
    Public clidle As Boolean = False
    Public fanactive As Boolean = False
    Public shift As Boolean = False
    Public secondarymaps As Boolean = False

    Public accelerating As Boolean = False
    Public memcardbusy As Boolean = False
    Public aircooled As Boolean = False
    Public gotsensora As Boolean = False
    Public gotsensorb As Boolean = False

    Public gaps(35) As String
    Public sensorrejections As String = "0"

    ''' <summary>
    ''' WithEvents is needed for the Handles clause below, which clears showing3d4 when the form
    ''' raises closedform.
    ''' </summary>
    Public WithEvents spark23dform As spark23d
    Private Sub closed3d4() Handles spark23dform.closedform
        showing3d4 = False
    End Sub
    Public showing3d4 As Boolean = False

    ''' <summary>
    ''' Turns a setting typed in engineering units into the byte the ECU keeps, (text - offset) /
    ''' scale rounded; text that is not a number, or a byte outside 0 - 255, throws.
    ''' </summary>
    Public Function pagevalue(ByVal text As String, ByVal offset As Double, ByVal scale As Double) As Integer
        ' CInt rounds half to even, e.g. "14.7" with offset 0 and scale 0.1 gives 147, and "-20"
        ' with offset -40 and scale 1 gives 20; a non-numeric text makes CDbl throw, and a zero
        ' scale gives Infinity or NaN, which CInt rejects with an overflow.
        Dim value As Integer = CInt((CDbl(text) - offset) / scale)
        ' A value that rounds outside a byte is refused rather than clipped, e.g. "30" at scale
        ' 0.1 gives 300 and throws.
        If value < 0 Or value > 255 Then Throw New ArgumentOutOfRangeException("text")
        Return value
    End Function

    ''' <summary>
    ''' Shows a live flag as the dashboard does: "On" on salmon, "Off" on white.
    ''' </summary>
    Public Sub showlamp(ByVal lamp As System.Windows.Forms.TextBox, ByVal state As Boolean)
        If state Then
            lamp.Text = "On"
            lamp.BackColor = Color.FromArgb(255, 160, 122)
        Else
            lamp.Text = "Off"
            lamp.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' A temperature in the unit chosen in the preferences: degrees Fahrenheit when celsius is
    ''' False.
    ''' </summary>
    Public Function showtemp(ByVal degrees As Double) As String
        If celsius Then Return degrees.ToString("0") & " °C"
        ' Converts with F = C * 9 / 5 + 32 and rounds to whole degrees, e.g. 20 gives "68 °F" and
        ' -20 gives "-4 °F".
        Return (degrees * 9 / 5 + 32).ToString("0") & " °F"
    End Function
End Module
