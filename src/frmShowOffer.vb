' Shows a table of offer rows and, on OK, pushes some of them into the grid of the form passed to
' LoadWindow. LoadWindow must run before the form loads, because the Load handler fills the grid
' from the table it stores. All calls on that form are late-bound, so member names are checked
' only at run time.
Imports System.Windows.Forms
Public Class frmShowOffer

    Dim dt As New DataTable
    Dim frm = New Object

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        For i = 0 To dgv.Rows.Count - 1
            ' Only rows whose ISO cell reads "Other" are added; all others are ignored.
            If dgv.Rows(i).Cells("ISO").Value = "Other" Then
                frm.grd.Cell(frm.grd.Rows - 1, frm.Qty).SetFocus()
                If BarCode = True Then
                    frm.BachLoad(dgv.Rows(i).Cells("BatchCode").Value)
                Else
                    frm.ItemLoad(Val(dgv.Rows(i).Cells("ItemID").Value))
                End If
                ' The item just loaded is expected in the second-to-last grid row, so that row
                ' gets quantity 0 and the offer's Free value before recalculation.
                frm.grd.Cell(frm.grd.Rows - 2, frm.Qty).Text = "0"
                frm.grd.Cell(frm.grd.Rows - 2, frm.Free).Text = dgv.Rows(i).Cells("Free").Value
                frm.Calculation(frm.grd.Rows - 2)
                If frm.Name = frmSales.Name Then
                    frm.iLoad = True
                    frm.grd.Cell(frm.grd.Rows - 2, frm.BCo).Text = dgv.Rows(i).Cells("Batchcode").Value
                    frm.iLoad = False
                End If
            End If
        Next
        Me.Close()
    End Sub
    Public Sub LoadWindow(_dt As DataTable, _frm As Object)
        dt = New DataTable
        dt = _dt
        frm = _frm
    End Sub

    Private Sub frmShowOffer_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        btnOK.Focus()
    End Sub

    Public Sub frmShowOffer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Clearing first stops rows piling up if the form loads again, and each value is copied as
        ' text via ToString.
        dgv.Rows.Clear()
        For Each Row As DataRow In dt.Rows
            dgv.Rows.Add()
            dgv.Rows(dgv.Rows.Count - 1).Cells("ItemID").Value = Row("ItemID").ToString
            dgv.Rows(dgv.Rows.Count - 1).Cells("ItemName").Value = Row("ItemName").ToString
            dgv.Rows(dgv.Rows.Count - 1).Cells("Free").Value = Row("Free").ToString
            dgv.Rows(dgv.Rows.Count - 1).Cells("ISO").Value = Row("ISO").ToString
            dgv.Rows(dgv.Rows.Count - 1).Cells("BatchCode").Value = Row("BatchCode").ToString
        Next
    End Sub
End Class
