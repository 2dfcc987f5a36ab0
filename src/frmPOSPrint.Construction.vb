' Declares the form's disposal and constructor, plus fields for drag tracking, page layout
' counters and print settings.
Imports FlexCell
Imports Microsoft.VisualBasic

Partial Public Class frmPOSPrint
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

    Private dragging As Boolean = False

    Private startX As Integer = 0
    Private startY As Integer = 0

    Dim Index As Integer = 0
    Dim Y As Integer = 0
    Dim Lines As Integer = 0
    Dim LineCount As Integer = 0
    Dim PageNo As Integer = 0

    Dim PrintScheme As String = "POSPrint"
    Dim Printer As String = ""
    ''' <summary>
    ''' Evaluated once when the form is constructed, so later changes to GCompanyCode are not
    ''' reflected here.
    ''' </summary>
    Dim Path As String = Application.StartupPath & "\Resources\" & GCompanyCode

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
