Imports Injection_Tuner.Comms
Imports System.IO.Ports
Imports System.Runtime.InteropServices


Partial Public Class Form1

    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run before any code touches the designer controls, because they are
    ''' created inside it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The save prompt appears only when changedcalib is exactly -1. A value of 0 or 1 closes
        ' the form without asking. This check and the log close sit outside the disposing test, so
        ' they run whenever Dispose is called, with either argument.
        If changedcalib = -1 Then

            Dim answer As Integer
            ' DefaultButton1 makes Yes the default answer, so pressing Enter saves. MsgBox returns
            ' a MsgBoxResult, which is stored here as its integer value and compared with
            ' MsgBoxResult.Yes below.
            answer = MsgBox("Do you want to save these settings to your PC?", MsgBoxStyle.DefaultButton1 + MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Save calibration?")
            If answer = MsgBoxResult.Yes Then
                ' Saving happens before the components and the base form are disposed, so the
                ' form's settings can still be read.
                savesettings()
            End If
        End If

        ' Any exception thrown while closing the log is discarded. That way the components and the
        ' base form are still disposed afterwards.
        Try
            logout.Close()
        Catch
        End Try
        ' Designer components are released only on the disposing path.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed last, after this class has finished using its own state.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

#End Region

#Region " variables "

    Dim WithEvents preferencesForm As preferences
    Dim m_IsModemFound As Boolean = False
    Dim m_ModemPort As Int32 = 0
    Dim comport As Integer = 1
    ''' <summary>
    ''' The program's folder, the application domain's base directory, so that the same code finds
    ''' its files on Windows and under Mono.
    ''' </summary>
    Dim path As String = AppDomain.CurrentDomain.BaseDirectory
    Dim CheckConnection As Integer = 0
    'control holds which group of settings are currently being displayed on the screen. It is normally 99

    Public control As Integer = 99

    'nbtable holds the new settings while they are being compared and added. 
    Dim nbtable(45) As Double

    'progStatus holds the status of the program. whether it is running, tuning, etc...
    Public progStatus As Int32 = 0
    Public uploadpending As Boolean = False

    'shows which tuning screen is open
    Public TuningF1 As Boolean = False
    Public TuningS1 As Boolean = False
    Public TuningT1 As Boolean = False

    'shows itg is currently being updated - shown on menu update
    Dim ShowingITG As Boolean = False

    'shows which page is currently being displayed
    Dim page As Int32 = 0

    'shows if tunetidy form is open
    Dim showingTT As Boolean = False

    'shows if the connecting form is open
    Dim showingconnectingform As Boolean = False

    'used to cycle through the status bar displays when connected - to display more than 1 item

    Dim statusbarctr As Int32 = 0

    'variables to show how often the status bar is updated: the program updates 4 times a second, sbfreq is the frequency it should be updated - loops through 0..15
    Dim sbfreq As Int32 = 15

    'keeps a track of when the logging form is open
    Dim loggingformopened As Boolean = False

    'logratecrt cycles through zero to 50, when 50 is reached a log is written to disk - every 50 iterations of the program, which is about 4 per second
    Dim logratectr As Int32 = 0

    'When Showing a form set the instance to true and check it to make sure is is not already being shown on the screen
    Dim showings2 As Boolean = False

    Dim showingdwellvoltage As Boolean = False
    Dim showingdwellrpm As Boolean = False
    Dim showingcrankingadvance As Boolean = False
    Dim showingpriming As Boolean = False
    Dim showingdwell As Boolean = False
    Dim showingctps As Boolean = False
    Dim showingcrankingpw As Boolean = False
    Dim showingase As Boolean = False
    Dim showingaccn As Boolean = False
    Dim showingf2 As Boolean = False
    Dim showingct As Boolean = False
    Dim showingrt As Boolean = False
    Dim showingat As Boolean = False
    Dim showingpwarmup As Boolean = False
    Dim showingload As Boolean = False
    Dim showingoxysetup As Boolean = False
    Dim showingoxfb As Boolean = False
    Dim showingafrtarget As Boolean = False
    Dim showingrevlim As Boolean = False
    Dim showingfan As Boolean = False
    Dim showingshift As Boolean = False
    Dim showingidlecont As Boolean = False
    Dim showingignidle As Boolean = False
    Dim showingciv As Boolean = False
    Dim showingvic As Boolean = False
    Dim showingpfc As Boolean = False
    Dim showingafr As Boolean = False
    Dim showingstatic As Boolean = False
    Dim showingstaging As Boolean = False
    Dim showingloadsites As Boolean = False
    Dim showinglog As Boolean = False
    Dim showinglogopt As Boolean = False
    Dim showinginjop As Boolean = False
    Dim showingspeedsites As Boolean = False
    Dim showingallout As Boolean = False
    Dim showingallfb As Boolean = False
    Dim showingdiagnostics As Boolean = False
    Dim showingstatus As Boolean = False
    Dim showingdiagout As Boolean = False
    Dim showingdiagin As Boolean = False
    Dim showingabout As Boolean = False
    Dim showingpwmmap As Boolean = False
    Dim showinginputtxt As Boolean = False
    Dim showingoutputtxt As Boolean = False
    Dim showingruntime As Boolean = False
    Dim showingrescale As Boolean = False
    Dim showingeasymap As Boolean = False
    Dim showingfbgraphics As Boolean = False
    Dim showingtemps As Boolean = False
    Dim showingdash As Boolean = False
    Dim showingfup As Boolean = False
    Dim showingreadsd As Boolean = False
    Dim showingidledecay As Boolean = False
    Dim showingidlecorrection As Boolean = False
    Dim showingtempadvadjust As Boolean = False
    Dim showingairadvadjust As Boolean = False
    Dim showingfuelcut As Boolean = False
    Dim showingtransientadvance As Boolean = False
    Dim showingsensorfailure As Boolean = False
    Dim showingidlevalvedecay As Boolean = False
    Dim showingthrottleswitches As Boolean = False
    Dim showingadcchannels As Boolean = False
    Dim showingtransientrpm As Boolean = False
    Dim showingtransientsensor As Boolean = False
    Dim showingcrankingdecay As Boolean = False
    Dim showingcrankdiagnostics As Boolean = False
    Dim showingaircon As Boolean = False
    Dim showingaltitude As Boolean = False
    Dim showingsportbutton As Boolean = False
    Dim showingcrankingrpm As Boolean = False
    Dim showinglogginginput As Boolean = False
    Dim showingidlevalvedecaycranking As Boolean = False
    Dim showingpasswordsetup As Boolean = False
    Dim showingpasswordentry As Boolean = False
    Dim showingpleasewait As Boolean = False
    Dim showingmspb As Boolean = False
    Dim showingpreferences As Boolean = False

    'when sbflick is zero show the status if it is one show the stringstatus  so it is changed from number to string and back again
    Dim sbflick As Boolean = False
    'current page prevents the static page from reloading constantly - it is now only loaded when changed

    Dim currentpage As Int32 = 10
    ' changed set to 1 or -1 depending on whether up or down
    Dim changed As Int32
    'changedcalib set to 1 or -1 depending on whether up or down for calibration
    Public changedcalib As Int32 = 0

    Dim firsttimelocked As Boolean = False 'change was being applied first time a value was changed with values in all the boxes - varible turns that off after the first time
    'set to true by tunetidy when the user presses "make these settings" to force a change to be accepted
    Dim forcedentry As Boolean = False

    ''' <summary>
    ''' The parameterless NumberFormatInfo constructor gives a culture-independent format, with "."
    ''' as the decimal separator, whatever the user's regional settings are.
    ''' </summary>
    Dim separatorFormat As New System.Globalization.NumberFormatInfo()

#End Region

End Class
