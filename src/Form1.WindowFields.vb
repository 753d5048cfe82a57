' Holds the main form's references to its secondary windows, one field per window type, shared by
' every part of the partial Form1 class. Each field is declared WithEvents so handler methods in
' the class can subscribe to that window's events through Handles clauses instead of AddHandler
' calls. Option Strict forbids implicit narrowing conversions and late binding throughout this
' file.
#Region " Option Statements "

Option Strict On
Option Explicit On

#End Region

#Region " Imports "

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.IO.Ports
Imports Microsoft.Win32
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Random = System.Random

Imports Nwazet.Win32.Devcon

#End Region

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigning a new instance to a WithEvents field detaches any Handles-bound methods from the
    ''' previous instance and attaches them to the new one, and assigning Nothing detaches them.
    ''' </summary>
    Private WithEvents DiagnosticsForm As Diagnostics
    Private WithEvents statusbitsform As StatusBits
    Private WithEvents DiagnosticsOutForm As DiagnosticsOut
    Private WithEvents DiagnosticsInForm As DiagnosticsIn
    Private WithEvents AboutForm As About
    Private WithEvents inputstextform As InputsText
    Private WithEvents outputstextform As outputstext
    Private WithEvents rescaleform As rescale
    Private WithEvents mappingform As Mapping
    Private WithEvents fbgraphicsform As FeedbackGraphics
    Private WithEvents coolantgaugesform As coolantgauges
    Private WithEvents fup As FirmwareUpdate
    Private WithEvents primingform As priming
    Private WithEvents crankingadvanceform As crankingadvance
    Private WithEvents readsdform As readsd
    Private WithEvents idledecayform As idledecay
    Private WithEvents idlecorrectionform As idlecorrection
    Private WithEvents tempadvadjustform As tempadvadjust
    Private WithEvents airadvadjustform As airadvadjust
    Private WithEvents fuelcutform As fuelcut
    Private WithEvents transientadvanceform As transientadvance
    Private WithEvents sensorfailureform As sensorfailure
    Private WithEvents idlevalvedecayform As idlevalvedecay
    Private WithEvents throttleswitchesform As throttleswitch
    Private WithEvents adcchannelsform As adcchannels
    Private WithEvents transientrpmform As transientrpm
    Private WithEvents transientsensorform As transientsensor
    Private WithEvents crankingdecayform As crankingdecay
    Private WithEvents crankdiagnosticsform As crankdiagnostics
    Private WithEvents airconform As aircon
    Private WithEvents altitudeform As altitude
    Private WithEvents sportbuttonform As sportbutton

    ''' <summary>
    ''' Every field here starts as Nothing until code assigns a window, so a field must be created
    ''' or checked before its members are used.
    ''' </summary>
    Private WithEvents crankingrpmform As crankingrpm
    Private WithEvents logginginputform As logginginput
    Private WithEvents passwordsetupform As passwordsetup
    Private WithEvents passwordentryform As passwordenter
    Private WithEvents pleasewaitform As pleasewait
    Private WithEvents mspbform As mspb
    Private WithEvents dwellrpmform As dwellrpm
    Private WithEvents dwellvoltageform As dwellvoltage
    ''' <summary>
    ''' Any Handles clause for this window must name the field s2Form, not the type spark2form.
    ''' </summary>
    Private WithEvents s2Form As spark2form

End Class
