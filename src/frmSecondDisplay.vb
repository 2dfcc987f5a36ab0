' Runs a customer-facing bill display that opens on a secondary monitor when one exists. On load
' it sets up the item grid's header and column layout, then starts a slideshow of JPEG files from
' the user's Pictures folder. Resize stretches the form to its screen and places the total labels
' right to left, so they end near the right edge of the visible grid columns. SetWindow mixes the
' column constants with literal indexes, so moving a column means changing both.
Option Strict On
Option Explicit On

Imports FlexCell

Public Class frmSecondDisplay
    ''' <summary>
    ''' Column indexes into grd, one for each header cell written in SetWindow.
    ''' </summary>
    Public Const SNo As Integer = 0
    Public Const INa As Integer = 1
    Public Const Qty As Integer = 2
    Public Const Free As Integer = 3
    Public Const Rat As Integer = 4
    Public Const MRP As Integer = 5
    Public Const groAmt As Integer = 6
    Public Const DisPer As Integer = 7
    Public Const DisAmt As Integer = 8
    Public Const Amt As Integer = 9
    Public Const txbl As Integer = 10
    Public Const Ntxbl As Integer = 11
    Public Const TaxAmt As Integer = 12
    Public Const NetAmt As Integer = 13

    Private Sub frmSecondDisplay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Takes the first screen that is not primary; with a single monitor the form keeps its
        ' default location.
        Dim loScreen As System.Windows.Forms.Screen = System.Windows.Forms.Screen.AllScreens.FirstOrDefault(Function(x) x.Primary = False)
        If Not loScreen Is Nothing Then
            Dim loLocation As Drawing.Point = loScreen.Bounds.Location
            loLocation.Offset(0, 0)
            Me.Location = loLocation
        End If
        SetWindow()
        ' Read once at load, from the top folder only, so images added later are not shown until
        ' the form reopens.
        PathList = IO.Directory.GetFiles(My.Computer.FileSystem.SpecialDirectories.MyPictures, "*.jpg")
        Timer1.Start()

    End Sub
    Sub SetWindow()
            Me.Text = GCompanyName
        Try
            ' Setting Rows to 1 drops every data row, then 2 adds back one blank row under the
            ' header.
            grd.Rows = 1
            grd.Rows = 2
            grd.Row(0).Height = 25
            With grd
                ' Only columns that stay visible get white header text; the hidden ones are
                ' skipped.
                .Cell(0, SNo).ForeColor = Color.White
                .Cell(0, INa).ForeColor = Color.White
                .Cell(0, Qty).ForeColor = Color.White
                .Cell(0, Free).ForeColor = Color.White
                .Cell(0, Rat).ForeColor = Color.White
                .Cell(0, MRP).ForeColor = Color.White
                .Cell(0, DisAmt).ForeColor = Color.White
                .Cell(0, TaxAmt).ForeColor = Color.White
                .Cell(0, NetAmt).ForeColor = Color.White
                .Cell(0, SNo).Text = "Sl.No"
                .Cell(0, INa).Text = "Item Name"
                .Cell(0, MRP).Text = "MRP"
                .Cell(0, Qty).Text = "Qty"
                .Cell(0, Free).Text = "Free"
                .Cell(0, Rat).Text = "Rate"
                .Cell(0, groAmt).Text = "Gross Amt"
                .Cell(0, DisPer).Text = "Dis(%)"
                .Cell(0, DisAmt).Text = "Discount"
                .Cell(0, Amt).Text = "Amount"
                .Cell(0, txbl).Text = "Taxable"
                .Cell(0, Ntxbl).Text = "NonTaxable"
                .Cell(0, TaxAmt).Text = "Tax Amt"
                .Cell(0, NetAmt).Text = "Net Amt"
            End With
            With grd
                .Column(1).Width = 250
                .Column(TaxAmt).Width = 80
                .Column(NetAmt).Width = 100
                .Column(Amt).Visible = False
                ' Free and Discount visibility follow GFree and GItemDiscount, and Resize reads
                ' the same flags when it sums column widths.
                .Column(Free).Visible = GFree
                .Column(DisPer).Visible = False
                .Column(DisAmt).Visible = GItemDiscount
                .Column(Ntxbl).Visible = False
                .Column(groAmt).Visible = False
                .Column(MRP).Visible = False
                .Column(txbl).Visible = False
                .Column(1).Locked = True
                .Column(2).Locked = True
                .Column(3).Locked = True
                .Column(5).Locked = True
                .Column(4).Locked = True
                .Column(8).Locked = True
                .Column(groAmt).Locked = True
                .Column(9).Locked = True
                .Column(txbl).Locked = True
                .Column(Ntxbl).Locked = True
                .Column(TaxAmt).Locked = True
                .Column(NetAmt).Locked = True
                .Column(2).Alignment = AlignmentEnum.RightCenter
                .Column(3).Alignment = AlignmentEnum.RightCenter
                .Column(4).Alignment = AlignmentEnum.RightCenter
                .Column(5).Alignment = AlignmentEnum.RightCenter
                .Column(6).Alignment = AlignmentEnum.RightCenter
                .Column(TaxAmt).Alignment = AlignmentEnum.RightCenter
                .Column(9).Alignment = AlignmentEnum.RightCenter
                .Column(7).Alignment = AlignmentEnum.RightCenter
                .Column(8).Alignment = AlignmentEnum.RightCenter
                .Column(10).Alignment = AlignmentEnum.RightCenter
                .Column(11).Alignment = AlignmentEnum.RightCenter
                .Column(13).Alignment = AlignmentEnum.RightCenter
            End With

            Dim ip As String = System.Windows.Forms.Application.StartupPath & "\icon.ico"
            If System.IO.File.Exists(ip) Then
                Me.Icon = New Icon(ip)
            End If
        Catch ex As Exception
            ' A failure here skips every later layout step, including the icon.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmSecondDisplay_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        ' Fills the screen the form is on, leaving 30 pixels of height.
        Me.Size = New Size(System.Windows.Forms.Screen.FromControl(Me).Bounds.Width, System.Windows.Forms.Screen.FromControl(Me).Bounds.Height - 30)
        grd.Size = New Size(Me.Width - 40, grd.Size.Height)
        ' Sums the widths of the visible columns from a start of grd.Left + 100. With grd.Left 10
        ' and visible widths of 600, x is 710; a 100-wide lblTotal then sits at 610, and an
        ' 80-wide lblTaxAmt at 610 - 80 - 2 = 528.
        Dim x As Integer = grd.Left + 100
        With grd
            x = x + .Column(SNo).Width
            x = x + .Column(INa).Width
            x = x + .Column(Qty).Width
            If GFree = True Then x = x + .Column(Free).Width
            x = x + .Column(Rat).Width
            If GItemDiscount = True Then x = x + .Column(DisAmt).Width
            ' Taxable is hidden by SetWindow, so the grid's own visibility is read here rather
            ' than a flag.
            If .Column(txbl).Visible Then x = x + .Column(txbl).Width
            x = x + .Column(TaxAmt).Width
            x = x + .Column(NetAmt).Width
        End With
        x = x - lblTotal.Width
        lblTotal.Left = x

        x = x - lblTaxAmt.Width - 2
        lblTaxAmt.Left = x
        ' Each value label sits 2 pixels right of its partner label.
        lblTaxAmt1.Left = x + 2

        x = x - lblTaxableAmt.Width - 2
        lblTaxableAmt.Left = x
        lblTaxableAmt1.Left = x + 2

        x = x - lblQty.Width - 2
        lblQty.Left = x
        lblQty1.Left = x + 2
    End Sub
    Dim PathList() As String
    Dim i As Integer = 0
    ''' <summary>
    ''' Shows the next image in PathList and wraps around. With 3 files, i = 2 shows the third file,
    ''' then i becomes 3 and is reset to 0. If no JPEG files were found, PathList(0) throws, the
    ''' empty Catch ignores it, and the picture stays unchanged.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try

            Dim path As String = PathList(i)
            i = i + 1
            If i = PathList.Count Then i = 0
            ' Skips files deleted since load, but i has already advanced, so the next tick moves
            ' on.
            If System.IO.File.Exists(path) Then
                ' The old image is disposed only after the new one is assigned, so the control
                ' never holds a disposed image. Image.FromFile keeps its file locked until the
                ' image is disposed.
                Dim oldImage As System.Drawing.Image = pb.BackgroundImage
                pb.BackgroundImage = System.Drawing.Image.FromFile(path)
                If oldImage IsNot Nothing Then oldImage.Dispose()
            End If

        Catch ex As Exception

        End Try

    End Sub
End Class
