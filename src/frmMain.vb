' Declares part of the main window form, a DevExpress XtraForm subclass, holding a component
' container and two fields.
Option Explicit On
Option Strict On
Imports System.Math
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.Skins
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraCharts
Imports Kjs.AppLife.Update
Imports DevExpress.XtraReports.UI


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits DevExpress.XtraEditors.XtraForm

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Starts at 0 until assigned.
    ''' </summary>
    Dim IOrowIndex As Integer

    ''' <summary>
    ''' Public, so other classes can read or set it; it holds Nothing until assigned.
    ''' </summary>
    Public ESCrecallText As String

End Class
