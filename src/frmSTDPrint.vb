' Marks the class as designer-generated; Partial lets the rest of the form's declarations sit in
' other files of the same class.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmSTDPrint
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets this class attach handlers to the checkbox with Handles clauses; the field
    ''' stays Nothing until a control is assigned to it.
    ''' </summary>
    Friend WithEvents chkPreprint As CheckBox
    ''' <summary>
    ''' Each grid column below is also WithEvents; a column shows up only once it is added to a
    ''' DataGridView's Columns collection.
    ''' </summary>
    Friend WithEvents SlNo As DataGridViewTextBoxColumn
    Friend WithEvents ItemCode As DataGridViewTextBoxColumn
    Friend WithEvents ItemName As DataGridViewTextBoxColumn
    Friend WithEvents Batch As DataGridViewTextBoxColumn
    Friend WithEvents SerialNo As DataGridViewTextBoxColumn
    Friend WithEvents Qty As DataGridViewTextBoxColumn
    Friend WithEvents Free As DataGridViewTextBoxColumn
    Friend WithEvents Unit As DataGridViewTextBoxColumn
    Friend WithEvents PRate As DataGridViewTextBoxColumn
    Friend WithEvents Rate As DataGridViewTextBoxColumn
    Friend WithEvents MRP As DataGridViewTextBoxColumn
    Friend WithEvents ARate As DataGridViewTextBoxColumn
    Friend WithEvents GrossAmt As DataGridViewTextBoxColumn
    Friend WithEvents DisPer As DataGridViewTextBoxColumn
    Friend WithEvents DisAmt As DataGridViewTextBoxColumn
    Friend WithEvents Description As DataGridViewTextBoxColumn
    Friend WithEvents Amount As DataGridViewTextBoxColumn
    Friend WithEvents TaxableAmt As DataGridViewTextBoxColumn
    Friend WithEvents NonTaxable As DataGridViewTextBoxColumn
    Friend WithEvents TaxPer As DataGridViewTextBoxColumn
    Friend WithEvents TaxAmt As DataGridViewTextBoxColumn
    Friend WithEvents NetAmt As DataGridViewTextBoxColumn
    Friend WithEvents Mnf As DataGridViewTextBoxColumn
    Friend WithEvents ExpDate As DataGridViewTextBoxColumn

    ''' <summary>
    ''' Class-level Dim makes these private fields, shared by every method of one form instance and
    ''' initially Nothing.
    ''' </summary>
    Dim Ctrl As Control
    Dim pbBox As PictureBox
    Dim pbLogo As PictureBox
    ''' <summary>
    ''' Typed As Object, so member calls through it are late-bound and resolved only at run time.
    ''' </summary>
    Dim frm As Object

End Class
