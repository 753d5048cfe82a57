' Sets up the application's main window, keeping a WithEvents reference to each child form it can
' open, and supplies the program's entry point. Main builds a new Form1 and hands it to the
' Windows Forms message loop, which runs until that window closes. The WithEvents fields let
' handlers elsewhere in this partial class receive the child forms' events through Handles
' clauses.
Imports System
Imports System.IO.Ports
Imports Microsoft.Win32
Imports System.Security.Permissions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " All variables and such "

#Region "Declare Variables "

    ''' <summary>
    ''' Each WithEvents field starts as Nothing, so its Handles clauses fire only after a form
    ''' instance is assigned; assigning a new instance moves the event wiring to it.
    ''' </summary>
    Private WithEvents connection As Form3
    'forms
    Private WithEvents RealTimeDisplay As running

    Private WithEvents SparkMap1 As Form4
    Private WithEvents ITGauge As Form5
    Private WithEvents TTForm As Form8
    Private WithEvents RuntimeDisplay As AllRuntimeData
    Private WithEvents dwellform As dwelltime
    Private WithEvents ctpsform As ctps
    Private WithEvents crankingpwform As crankingpw
    Private WithEvents aseform As ase
    Private WithEvents afrform As afr
    Private WithEvents accnform As accn
    Private WithEvents idlevalvedecaycrankingform As idlevalvedecaycranking
    Private WithEvents connectingform As connecting
    Private WithEvents FuelMap1 As Form2
    Private WithEvents f2form As fuel2form
    Private WithEvents ctform As crankingtemp
    Private WithEvents rtform As runningtemp
    Private WithEvents atform As airtemp
    Private WithEvents pwmwarmupform As pwmwarmup
    Private WithEvents loadsensorform As loadsensor
    Private WithEvents oxysetupform As oxysetup
    Private WithEvents oxyfeedbackform As oxyfeedback
    Private WithEvents afrtargetform As afrtargetmap
    Private WithEvents revlimitform As revlimit
    Private WithEvents fanform As fan
    Private WithEvents shiftlightform As shiftlight
    Private WithEvents ignidlecontrolform As ignidlecontrol
    Private WithEvents crankingidlevalveform As crankingidlevalve
    Private WithEvents valveidlecontrolform As valveidlecontrol
    Private WithEvents pwmfuelcorrform As pwmfuelcorr
    Private WithEvents cranksensorsetupform As cranksensorsetup
    Private WithEvents injectorstagingform As injectorstaging
    Private WithEvents loadsitesform As loadsites
    Private WithEvents loggingform As logging
    Private WithEvents injectoropeningform As injectoropening
    Private WithEvents speedsitesform As speedsites
    Private WithEvents AllOutputDataForm As AllOutputData
    Private WithEvents AllRuntimeFBForm As AllRuntimeFB
#End Region

#End Region
#Region "Main"

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for COM-backed features such as the
    ''' clipboard and common dialogs.
    ''' </summary>
    <STAThread()>
    Public Shared Sub Main()
        ' Run blocks until this form closes, so Main returns and the process ends with it.
        System.Windows.Forms.Application.Run((New Form1))

    End Sub
#End Region

End Class
