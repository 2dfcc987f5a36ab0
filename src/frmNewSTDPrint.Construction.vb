' Holds the state this print form's code shares, namely drag position, page and line counters,
' paper size, print scheme, printer name and a per-company resource folder, along with its
' constructor and disposal.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Drawing.Imaging
Imports FlexCell
Imports QRCoder
Imports System.Drawing.Drawing2D
Imports Trader.Key
Imports System.Data.SqlClient

Partial Public Class frmNewSTDPrint
    Inherits System.Windows.Forms.Form

    Dim dragging As Boolean = False
    Dim startX As Integer = 0
    Dim startY As Integer = 0
    Dim Index As Integer = 0
    Dim Y As Integer = 0
    Dim Lines As Integer = 0
    Dim LineCount As Integer = 0
    ''' <summary>
    ''' Height is larger than width, so the page starts in portrait.
    ''' </summary>
    Dim PaperHeight As Integer = 1169
    Dim PaperWidth As Integer = 827
    Dim PrintScheme As String = "STDPrint"
    Dim Printer As String = ""
    Dim PageNo As Integer = 0
    ''' <summary>
    ''' Built once when the form is constructed, so a later change to GCompanyCode does not update
    ''' it.
    ''' </summary>
    Dim Path As String = Application.StartupPath & "\Resources\" & mdlMain.GCompanyCode

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose still runs if disposing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
End Class
