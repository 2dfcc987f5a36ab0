' Declares the fields behind a Windows form for print setup: a preprint check box, text columns
' for an item grid (from serial number through rates, discount, tax and net amounts to
' manufacturer and expiry date), a general control field, two picture boxes and an untyped form
' reference.
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNewSTDPrint
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any method with a Handles chkPreprint clause receive this check box's
    ''' events, and keeps that link if the field is reassigned.
    ''' </summary>
    Friend WithEvents chkPreprint As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Each grid column is a text-box column, so quantities, rates and amounts are shown and edited
    ''' as text cells unless converted elsewhere.
    ''' </summary>
    Friend WithEvents SlNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ItemCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ItemName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Batch As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SerialNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Qty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Free As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Unit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Rate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MRP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ARate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GrossAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DisPer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DisAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Amount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TaxableAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NonTaxable As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TaxPer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TaxAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NetAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Mnf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExpDate As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Plain Dim at class level makes private fields without WithEvents, so no Handles clause can
    ''' bind to their events.
    ''' </summary>
    Dim Ctrl As Control
    Dim pbBox As PictureBox
    Dim pbLogo As PictureBox

    ''' <summary>
    ''' Typed as Object, so calls on its members bind late at run time, which needs Option Strict
    ''' Off.
    ''' </summary>
    Dim frm As Object

End Class
