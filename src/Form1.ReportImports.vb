#Region "Imports"

Imports System.Data.OleDb
Imports System.IO.File
Imports System.Math
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

#End Region

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


End Class
