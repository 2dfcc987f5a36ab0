' Adds keyboard shortcuts and close handling to the point-of-sale form. F2 hands the key event to
' Save, and Escape closes the form. Every close, including one started by Escape, passes through
' the FormClosing handler, which calls SaveWindow.
Imports System.Drawing.Printing
Imports QRCoder
Partial Public Class frmPOS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are declared WithEvents so that Handles clauses anywhere in the partial class can
    ''' attach to their events.
    ''' </summary>
    Public WithEvents lblPrinter As Label
    Public WithEvents cboPrinter As ComboBox
    Public WithEvents lblTotal As Label
    Private WithEvents btnCClose As Button
    Private WithEvents btnClear As Button
    Private WithEvents btnEnter As Button
    Private WithEvents txtCal As TextBox
    Private WithEvents btndot As Button
    Private WithEvents btn0 As Button
    Private WithEvents btn9 As Button
    Private WithEvents btn8 As Button
    Private WithEvents btn7 As Button
    Private WithEvents btn6 As Button
    Private WithEvents btn5 As Button
    Private WithEvents btn4 As Button
    Private WithEvents btn3 As Button
    Private WithEvents btn2 As Button
    Private WithEvents btn1 As Button
    Public WithEvents lblCardAmount As Label
    Public WithEvents lblBankLedger As Label
    Public WithEvents lblBalance As Label
    Public WithEvents lblCash As Label
    Public WithEvents cboCostCenter As ComboBox
    Public WithEvents lblCounter As Label
    Public WithEvents cboCounter As ComboBox
    Public WithEvents cboTaxType As ComboBox
    Public WithEvents lblPayMethod As Label
    Public WithEvents lblUPIAmount As Label
    Public WithEvents txtAddress As TextBox
    Public WithEvents txtMobileNo As TextBox
    Public WithEvents cboCardScheme As ComboBox
    Public WithEvents cboPriceList As ComboBox
    Public WithEvents txtItemCode As TextBox

    Private Sub frmSales_KeyDown(ByVal sender As System.Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.F2) Then
            ' The KeyEventArgs is passed on as Save's event arguments, so Save runs as if a
            ' control had raised it.
            Save(sender, e)

        End If

        If (e.KeyCode = Keys.Escape) Then
            ' Close raises FormClosing, so SaveWindow also runs on this path.
            Me.Close()

        End If


    End Sub

    Private Sub frmSales_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' e.Cancel is never set here, so this handler does not stop the form from closing.
        SaveWindow()

    End Sub

End Class
