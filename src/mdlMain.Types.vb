' The program's small types: combo items, the currency list of the barcode labels, and the
' enumerations the forms pass to CheckPermission (0 view, 1 add, 2 edit, 3 delete, 4 cancel,
' 5 print) or compare results with.

''' <summary>A ledger combo item showing the ledger name.</summary>
Public Class LMListItem3
    Public Property LID As Integer
    Public Property AGID As Integer
    Private ReadOnly LedgerName As String

    Public Sub New(LedgerID As Integer, LedgerName As String, AccountGroupID As Integer)
        LID = LedgerID
        Me.LedgerName = LedgerName
        AGID = AccountGroupID
    End Sub

    Public Overrides Function ToString() As String
        Return LedgerName
    End Function
End Class

''' <summary>A voucher-type combo item showing the voucher name.</summary>
Public Class VTListItem3
    Public Property VchType As String
    Public Property ParentVoucher As String
    Private ReadOnly VoucherName As String

    Public Sub New(VchType As String, VoucherName As String, ParentVoucher As String)
        Me.VchType = VchType
        Me.VoucherName = VoucherName
        Me.ParentVoucher = ParentVoucher
    End Sub

    Public Overrides Function ToString() As String
        Return VoucherName
    End Function
End Class

Public Class CurrencyInfo
    Public Enum Currencies
        UAE
        SaudiArabia
        Qatar
        Gold
    End Enum

    Public Property Currency As Currencies

    Public Sub New(Currency As Currencies)
        Me.Currency = Currency
    End Sub
End Class

Public Enum TransactionPermission
    View = 0
    Add = 1
    Delete = 3
    Cancel = 4
End Enum

Public Enum Permission
    AddVoucher = 1
    CanModify = 2
    Cancel = 4
    Print = 5
End Enum

Public Enum AccessPermissions
    Print = 5
End Enum

Public Enum PermissionModule
    PrintVoucher = 5
End Enum

Public Enum AccessType
    NewVoucher = 1
    EditVoucher = 2
End Enum

Public Enum ActionType
    Create = 1
    Edit = 2
End Enum

Public Enum e_Operation
    Save = 1
    Edit = 2
End Enum

Public Enum E_Permission
    Add = 1
    Edit = 2
End Enum

Public Enum SysPermissions
    Add = 1
    Update = 2
End Enum

Public Enum UserAction
    Create = 1
    Edit = 2
End Enum

Public Enum UserPermission
    AllowAdd = 1
    AllowEdit = 2
End Enum

Public Enum Action
    Add = 1
    Modifiy = 2
End Enum

''' <summary>PartyLedger names the module (its name is the permission's ModuleName); Others is a report's view right.</summary>
Public Enum PermissionType
    Others = 0
    PartyLedger = 1
End Enum

''' <summary>ExecuteQuery's answer on failure.</summary>
Public Enum ErrorReturn
    [Error] = 0
End Enum

Public Enum eTheme
    Blue_theme = 1
End Enum

Namespace Modules
    Public Class clsPermission
        Public Const CREATE As Integer = 1
        Public Const UPDATE As Integer = 2
    End Class
End Namespace
