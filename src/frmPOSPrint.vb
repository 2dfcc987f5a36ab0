' Declares fields for a Windows Forms form marked as designer-generated: four picture boxes,
' seventeen grid text columns and three working references, with no logic in this block.
Imports System.Drawing.Printing
Imports System.Type
Imports Microsoft
Imports Microsoft.VisualBasic.Logging

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPOSPrint
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are declared WithEvents, methods can bind to their events with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents Box3 As PictureBox
    Friend WithEvents Box4 As PictureBox
    Friend WithEvents Box2 As PictureBox
    Friend WithEvents Box1 As PictureBox
    ''' <summary>
    ''' The order of these declarations does not set the order of columns in a grid.
    ''' </summary>
    Friend WithEvents SlNo As DataGridViewTextBoxColumn
    Friend WithEvents ItemCode As DataGridViewTextBoxColumn
    Friend WithEvents ItemName As DataGridViewTextBoxColumn
    Friend WithEvents HSNCode As DataGridViewTextBoxColumn
    Friend WithEvents Qty As DataGridViewTextBoxColumn
    Friend WithEvents Free As DataGridViewTextBoxColumn
    Friend WithEvents Rate As DataGridViewTextBoxColumn
    Friend WithEvents MRP As DataGridViewTextBoxColumn
    Friend WithEvents GrossAmt As DataGridViewTextBoxColumn
    Friend WithEvents DisPer As DataGridViewTextBoxColumn
    Friend WithEvents DisAmt As DataGridViewTextBoxColumn
    Friend WithEvents Amount As DataGridViewTextBoxColumn
    Friend WithEvents TaxableAmt As DataGridViewTextBoxColumn
    Friend WithEvents NonTaxable As DataGridViewTextBoxColumn
    Friend WithEvents TaxPer As DataGridViewTextBoxColumn
    Friend WithEvents TaxAmt As DataGridViewTextBoxColumn
    Friend WithEvents NetAmt As DataGridViewTextBoxColumn

    ''' <summary>
    ''' Dim at class level makes these fields Private. Since frm is typed Object, members used
    ''' through it are not checked against any specific type.
    ''' </summary>
    Dim Ctrl As Control
    Dim frm As Object
    Dim pbBox As PictureBox
End Class
