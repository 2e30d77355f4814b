Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports JalsaFen.clsTools
Imports System.io
Imports System.Math
Imports ZXing
Imports ActualizaBDOpe

Partial Public Class frmAnr_MenuPrincipal
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

End Class
