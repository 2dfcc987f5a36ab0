Imports System.Data.SqlClient

''' <summary>
''' Customer / Supplier Search (Windows menu): lists the parties of that kind whose code or name
''' holds the text typed; Enter or a double click opens the party in frmParty, as the edit
''' window does.
''' </summary>
Public Class frmPartySearch
    Dim obj As New clsdbConnect("")
    Dim Party As String

    ''' <summary>Party is "Customer" or "Supplier", the kind frmParty opens.</summary>
    Public Sub LoadWindow(ByVal _Party As String)
        Party = _Party
        Me.Text = Party & " Search"
        PartySearch()
    End Sub

    ''' <summary>Ledgers 100 and 101 are the general customer and supplier, left out as in the edit window.</summary>
    Public Sub PartySearch()
        Dim dt As New DataTable
        Using dr As SqlDataReader = clsdbConnect.Command(cn, "SELECT [LedgerID],[LedgerName],[AliasName],[MobileNo],[Address] FROM [tblLedger] WHERE [AccountGroup]=@p0 AND [LedgerID]>101 AND ([LedgerName] LIKE @p1 OR [AliasName] LIKE @p1) ORDER BY [AliasName]", Party.ToUpper, "%" & txtName.Text & "%").ExecuteReader()
            dt.Load(dr)
        End Using
        dgv.DataSource = dt
    End Sub

    Public Sub Submit(ByVal index As Integer)
        Try
            frmParty.LoadWindow(Party, True, CInt(dgv.Rows(index).Cells("LedgerID").Value), False, Nothing)
            frmParty.MdiParent = Me.MdiParent
            frmParty.Show()
            frmParty.Activate()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        PartySearch()
    End Sub

    Private Sub frmPartySearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Down And txtName.Focused Then dgv.Focus()
        If e.KeyCode = Keys.Enter And dgv.CurrentRow IsNot Nothing Then
            e.Handled = True
            Submit(dgv.CurrentRow.Index)
        End If
    End Sub

    Private Sub dgv_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellDoubleClick
        Submit(e.RowIndex)
    End Sub
End Class
