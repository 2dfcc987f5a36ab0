' Form class holding drag and print-state fields; the constructor builds the designer controls and
' Dispose releases them.
Partial Public Class frmRollPrint
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private dragging As Boolean = False
    Private startX As Integer = 0
    Private startY As Integer = 0
    Private Index As Integer = 0
    Dim Y As Integer = 0
    Dim Lines As Integer = 0
    Dim LineCount As Integer = 0
    Dim PageNo As Integer = 0

    Dim PrintScheme As String = "ThermalWSPrint"
    Dim Printer As String = ""
    ''' <summary>
    ''' Evaluated once per instance before the constructor runs, so it keeps GCompanyCode's value at
    ''' creation.
    ''' </summary>
    Dim Path As String = Application.StartupPath + "\Resources\" + GCompanyCode

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on explicit disposal, not from the finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base cleanup runs even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
