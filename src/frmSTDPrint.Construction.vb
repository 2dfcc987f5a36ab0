' Declares the print form's per-instance state (drag flag and start point, print counters, paper
' size, scheme, printer and a resource folder) and its setup and teardown; the constructor builds
' the controls through InitializeComponent.
Partial Public Class frmSTDPrint
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private dragging As Boolean = False
    Private startX As Integer = 0
    Private startY As Integer = 0
    Dim Index As Integer = 0
    Dim Y As Integer = 0
    Dim Lines As Integer = 0
    Dim LineCount As Integer = 0
    Dim PaperHeight As Integer = 1169
    Dim PaperWidth As Integer = 827
    Dim PrintScheme As String = "STANDARD"
    Dim Printer As String = ""
    Dim PageNo As Integer = 0
    ''' <summary>
    ''' Set once per form instance, so later changes to GCompanyCode don't reach it.
    ''' </summary>
    Dim Path As String = Application.StartupPath + "\Resources\" + GCompanyCode

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
