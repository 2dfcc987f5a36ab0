' Lets the user mark which active items of a chosen category go in the cart, and saves those marks
' back to the item table. It also keeps the FTP and auto-sync settings, writing each to the
' settings store and to a shared global variable. Picking a category reloads the grid from the
' database. After a load, the data rows sit between the header row and one trailing blank row, and
' the apply-all box and Save walk exactly that range. Two buttons build a one-product list as
' JSON: one only shows it in a label, the other posts it with a bearer token to a batch endpoint.
Imports FlexCell
Imports System.IO
Imports System.Web
Imports System.Net
Imports Newtonsoft.Json
Public Class frmECommerce
    ''' <summary>
    ''' Shared by LoadItem and btnSave_Click for every query the form runs.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    Private EditMode As Boolean
    Private RefId As Integer


    ''' <summary>
    ''' Column indexes of grd; chkApplyAll and btnSave use the literals 3 and 1, which match Car and
    ''' IId.
    ''' </summary>
    Public Const SNo = 0
    Public Const IId = 1
    Public Const INa = 2
    Public Const Car = 3

    Private Sub btnSync_Click(sender As Object, e As EventArgs) Handles btnSync.Click
        EComSync()
    End Sub

    Private Sub frmECommerce_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ''Categories
        FillItemData(cboCategory, "SELECT [CategoryID],[Category] FROM [tblCategories] WHERE [Active]='True'", False)
        ' The placeholder is inserted after filling, so index 0 shows it. Setting SelectedIndex to
        ' 0 can raise SelectedIndexChanged, which clears the grid and stops at the placeholder
        ' before SetWindow has set up the columns.
        cboCategory.Items.Insert(0, "<CATEGORY>")
        cboCategory.SelectedIndex = 0
        SetWindow()
        txtFTPUrl.Text = GFTPUrl
        txtFTPUser.Text = GFTPUser
        txtFTPPassword.Text = GFTPPassword
        ' Assigning these values can raise their change handlers, which write the same values
        ' straight back to the settings.
        chkEComAutoSync.Checked = GEComAutoSync
        txtEComSyncInterval.Value = GEComSyncInterval
    End Sub

    Sub SetWindow()
        Try
            ''Setting Grid
            grd.Cols = 4
            With grd
                .Cell(0, SNo).Text = "SlNo"
                .Cell(0, INa).Text = "Item Name"
                .Cell(0, Car).Text = "Cart"
            End With
            With grd
                .Column(INa).Width = 200
                ' The item id stays hidden; it is only read back by Save to build each UPDATE's
                ' WHERE clause.
                .Column(IId).Visible = False
                .Column(INa).Locked = True
                .Column(Car).CellType = CellTypeEnum.CheckBox
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub cboCategory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCategory.SelectedIndexChanged
        ' This runs before loading. If the box was ticked, its handler fires on the old rows only,
        ' so the new rows keep their Cart values.
        chkApplyAll.Checked = False
        LoadItem()
    End Sub

    Sub LoadItem()
        Try
            Dim ds As DataSet
            Dim sSql As String = ""

            ' Rows = 1 keeps only the header; Rows = 2 adds the empty row that the loop fills
            ' first.
            grd.Rows = 1 ''Delete All Records
            grd.Rows = 2 ''Delete All Records

            If cboCategory.Text = "<CATEGORY>" Then Exit Sub

            ' The category id comes from the ValueDescriptionPair behind the selected item.
            ds = obj.ExcuteSelectQuery("SELECT [tblItemMaster].[ItemID],[tblItemMaster].[ItemName],[tblItemMaster].[Cart] FROM [tblItemMaster] " & _
                                       " WHERE [tblItemMaster].[Active]='True' AND [CategoryId]=" & DirectCast(cboCategory.SelectedItem, ValueDescriptionPair).Value, False)
            ' Each record fills the current last row, then appends a fresh blank one. With 3
            ' items, Rows ends at 5: rows 1-3 hold data and row 4 is blank.
            For Each r In ds.Tables(0).Rows
                grd.Cell(grd.Rows - 1, IId).Text = r("ItemID").ToString
                grd.Cell(grd.Rows - 1, INa).Text = r.Item("ItemName").ToString
                grd.Cell(grd.Rows - 1, Car).Text = r.Item("Cart").ToString
                grd.Rows += 1
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub chkApplyAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkApplyAll.CheckedChanged
        ' The range skips the header and the trailing blank row; with no items (Rows = 2) nothing
        ' runs.
        For iCnt = 1 To grd.Rows - 2
            If chkApplyAll.Checked = True Then
                grd.Cell(iCnt, 3).Text = 1
            Else
                grd.Cell(iCnt, 3).Text = 0
            End If
        Next
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            For iCnt = 1 To grd.Rows - 2
                ' Apostrophes in the cart text are doubled. Val turns a non-numeric id into 0.
                Dim sSql As String = "UPDATE [tblItemMaster] SET [Cart]='" & grd.Cell(iCnt, 3).Text.Replace("'", "''") & "' WHERE [ItemID] = " & Val(grd.Cell(iCnt, 1).Text)
                ' One UPDATE per row. If one fails, the earlier rows stay updated and "Updated" is
                ' not shown.
                obj.ExecuteQuery(sSql)
            Next
            MsgBox("Updated")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnFTPSave_Click(sender As Object, e As EventArgs) Handles btnFTPSave.Click
        ' Each value is stored, then mirrored into its global so the rest of the program sees it
        ' at once.
        SetSettings("FTPUrl", txtFTPUrl.Text)
        GFTPUrl = txtFTPUrl.Text
        SetSettings("FTPUser", txtFTPUser.Text)
        GFTPUser = txtFTPUser.Text
        SetSettings("FTPPassword", txtFTPPassword.Text)
        GFTPPassword = txtFTPPassword.Text
        MsgBox("Saved")
    End Sub

    Private Sub frmECommerce_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Re-centres the form on frmMain's size whenever it is resized, with fixed offsets.
        Me.Left = CDbl(frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7
        Me.Top = CDbl(frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 42
    End Sub

    Private Sub frmECommerce_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub chkECommerce_CheckedChanged(sender As Object, e As EventArgs) Handles chkEComAutoSync.CheckedChanged
        ' Saved on every toggle, with no separate Save step.
        SetSettings("EComAutoSync", chkEComAutoSync.Checked)
        GEComAutoSync = chkEComAutoSync.Checked
    End Sub

    Private Sub txtInterval_ValueChanged(sender As Object, e As EventArgs) Handles txtEComSyncInterval.ValueChanged
        SetSettings("EComSyncInterval", txtEComSyncInterval.Value)
        GEComSyncInterval = txtEComSyncInterval.Value
    End Sub

    Private Sub btnSerial_Click(sender As Object, e As EventArgs) Handles btnSerial.Click
        Dim ur As New List(Of userdetails)
        Dim u As New userdetails

        ur.Add(New userdetails() With {.id = 1, .regular_price = "120", .sale_price = "140", .stock_quantity = 1000})

        ' Newtonsoft serializes the public fields under their own names, giving an array like
        ' [{"id":1,"regular_price":"120",...}].
        Dim output = JsonConvert.SerializeObject(ur)

        lbl.Text = output

    End Sub

    ''' <summary>
    ''' The field names become the JSON keys of each product.
    ''' </summary>
    Public Class userdetails
        Public id As Integer
        Public regular_price As String
        Public sale_price As String
        Public stock_quantity As Double
    End Class

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim sUrl As String = "http://api.qa.shop.example/rest/products/batch"
            Dim sToken As String = "YOUR_API_TOKEN"
            Dim requestUri As New Uri(sUrl)
            Dim request As WebRequest = WebRequest.Create(requestUri)

            Dim httpRequest2 As HttpWebRequest = CType(request, HttpWebRequest)
            httpRequest2.PreAuthenticate = True
            httpRequest2.Headers.Add("Authorization", "Bearer " & sToken)
            httpRequest2.Method = "POST"
            httpRequest2.ContentType = "application/json"
            Dim ur As New List(Of userdetails)
            Dim u As New userdetails

            ur.Add(New userdetails() With {.id = 1, .regular_price = "120", .sale_price = "140", .stock_quantity = 1000})

            Dim output = JsonConvert.SerializeObject(ur)

            ' Disposing the writer closes the request stream, which must happen before GetResponse
            ' sends the POST.
            Using sw As New StreamWriter(httpRequest2.GetRequestStream())
                sw.Write(output)
            End Using

            ' A non-success status makes GetResponse throw a WebException, which ends up in the
            ' message box below.
            Dim response As WebResponse = request.GetResponse()
            Dim dataStream As Stream = response.GetResponseStream()
            Dim reader As New StreamReader(dataStream, False)
            Dim responseFromServer As String = reader.ReadToEnd()
            dataStream.Close()
            response.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
