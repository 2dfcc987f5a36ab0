' Declares the designer half of the roll-print form: seventeen grid columns for an item line table
' (serial number, code, name, HSN, quantity, free quantity, rate, MRP, gross, discount, taxable
' and non-taxable amounts, tax and net), four picture boxes, and three form-level working fields.
Imports System.Drawing.Printing
Imports FlexCell

Imports QRCoder
Imports System.Drawing.Imaging
Imports System.IO
Imports Newtonsoft.Json
Imports Trader.RollPrintCode


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRollPrint
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the class bind to these columns with Handles clauses.
    ''' </summary>
    Friend WithEvents SlNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ItemCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ItemName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HSNCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Qty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Free As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Rate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MRP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GrossAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DisPer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DisAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Amount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TaxableAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NonTaxable As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TaxPer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TaxAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NetAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The four boxes are declared in the order 3, 4, 2, 1, so the declaration order does not
    ''' follow the numbering.
    ''' </summary>
    Friend WithEvents Box3 As System.Windows.Forms.PictureBox
    Friend WithEvents Box4 As System.Windows.Forms.PictureBox
    Friend WithEvents Box2 As System.Windows.Forms.PictureBox
    Friend WithEvents Box1 As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Dim at class level makes this a private field shared by every method of the form.
    ''' </summary>
    Dim Ctrl As Control

    ''' <summary>
    ''' Because this is typed as Object, any member call on it is late bound and compiles only with
    ''' Option Strict Off.
    ''' </summary>
    Dim frm As Object
    Dim pbBox As PictureBox


End Class
