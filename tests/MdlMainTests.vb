Imports System.IO
Imports System.Text

' The rules of mdlMain the jobs rest on. The database ones run against the SQL Server stand-in
' (the DEMO company, TPVDEMO) named by Resources\ServerName.ini; their rows carry names of their
' own and are removed again.
<Collection("Database")>
Public Class MdlMainTests
    Private ReadOnly Name As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 12)
    Private ReadOnly db As clsdbConnect

    Public Sub New()
        mdlStartUp.SetDataSource(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resources", "ServerName.ini"))
        DataBaseName = "TPVDEMO"
        db = New clsdbConnect("")
    End Sub

    ' A group has the rights of its rows in tblUserPermissions (an enum module by its name); a
    ' right it lacks is refused with a message; the admin group has every right.
    <Fact>
    Public Sub PermissionFollowsTheGroupsRows()
        Dim Group As Integer = 100000 + New Random().Next(800000)
        db.ExecuteQuery("INSERT INTO [tblUserPermissions] ([UserGroupId],[ModuleName],[Permission]) VALUES (" & Group & ",'" & Name & "',1)")
        db.ExecuteQuery("INSERT INTO [tblUserPermissions] ([UserGroupId],[ModuleName],[Permission]) VALUES (" & Group & ",'PartyLedger',1)")
        Try
            UserGroupId = Group
            Dim Granted As Boolean
            Assert.Equal(0, FirstRun.Messages(Sub() Granted = CheckPermission(Name, TransactionPermission.Add)))
            Assert.True(Granted)
            Assert.Equal(1, FirstRun.Messages(Sub() Granted = CheckPermission(Name, TransactionPermission.Delete)))
            Assert.False(Granted)
            Assert.True(CheckPermission(PermissionType.PartyLedger, Permission.AddVoucher))
            UserGroupId = 1
            Assert.True(CheckPermission(Name, TransactionPermission.Delete))
        Finally
            UserGroupId = 1
            db.ExecuteQuery("DELETE FROM [tblUserPermissions] WHERE [UserGroupId]=" & Group)
        End Try
    End Sub

    ' A setting reads back as stored, and storing it again replaces the value.
    <Fact>
    Public Sub SettingsReadBackWhatWasSet()
        Try
            Assert.Equal("", GetSettings(Name))
            SetSettings(Name, True)
            Assert.Equal("True", GetSettings(Name))
            SetSettings(Name, "STANDARD")
            Assert.Equal("STANDARD", GetSettings(Name))
            Assert.Equal(1, db.GetCount("SELECT COUNT(*) FROM [tblSettings] WHERE [KeyName]='" & Name & "'"))
        Finally
            db.ExecuteQuery("DELETE FROM [tblSettings] WHERE [KeyName]='" & Name & "'")
        End Try
    End Sub

    ' A print layout saved by a designer (compressed) is what the voucher form writes out again.
    <Fact>
    Public Sub PrintSchemeComesBackAsSaved()
        Dim Layout As String = "<Bill>" & vbCrLf & "<InWords> ١٢٣ – é" & vbCrLf
        Try
            Assert.Null(GetPrintScheme(Name, "Line Print"))
            db.SP_PrintScheme(Name, "Line Print", CompressString(Layout, Encoding.UTF8))
            Dim Stored As Byte() = DirectCast(GetPrintScheme(Name, "Line Print"), Byte())
            Assert.Equal(Layout, DecompressString(New MemoryStream(Stored), Encoding.UTF8))
        Finally
            db.ExecuteQuery("DELETE FROM [tblPrintScheme] WHERE [VchType]='" & Name & "'")
        End Try
    End Sub

    ' Voucher combos hold the query's rows as id/text pairs, the first one chosen when asked.
    <Fact>
    Public Sub ComboFillsWithIdTextPairs()
        Using cbo As New ComboBox
            cbo.Items.Add("old")
            FillItemData(cbo, "SELECT [CostCenterID],[CostCenter] FROM [tblCostCenter] WHERE [CostCenterID]=1", True)
            Assert.Equal(1, cbo.Items.Count)
            Assert.Equal("MAIN", cbo.Text)
            Assert.Equal(1, CInt(DirectCast(cbo.SelectedItem, ValueDescriptionPair).Value))
        End Using
    End Sub

    ' Amounts in words use the currency names of the settings and the currency's decimals.
    <Fact>
    Public Sub AmountInWords()
        GRupees = "Dirham" : GPaise = "Fils" : GCurrencyRound = 2
        Assert.Equal("Dirham One Thousand Two Hundred Thirty Four and Fils Fifty Only", InWords("1234.50"))
        Assert.Equal("Dirham Two Million Fifteen Only", InWords("2000015"))
    End Sub

    ' Kuwaiti cash totals go to the nearest 5 fils, halves up.
    <Fact>
    Public Sub KuwaitCashRoundsToFiveFils()
        Assert.Equal(1.23D, RoundKuwaitCashAmount(1.232D, 0.005D))
        Assert.Equal(1.235D, RoundKuwaitCashAmount(1.2325D, 0.005D))
        Assert.Equal(1.24D, RoundKuwaitCashAmount(1.238D, 0.005D))
    End Sub
End Class
