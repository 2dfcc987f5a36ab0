Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Drawing.Printing
Public Class frmControlPanel

    ''' <summary>
    ''' Runs whatever text is in txtQuery against cn. The checkbox decides whether the result is
    ''' shown as a grid of rows or only as a count of affected rows.
    ''' </summary>
    Private Sub btnExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExecute.Click
        Try

            Dim obj As New clsdbConnect("")

            ' Run on cn directly: clsdbConnect's methods drop the server's error, which the Catch shows.
            If chkSelect.Checked Then
                ' A fresh DataTable is filled and bound on each run, so each run replaces the
                ' previous result in the grid.
                Dim dt As New DataTable
                Using da As New SqlDataAdapter(clsdbConnect.Command(cn, txtQuery.Text))
                    da.Fill(dt)
                End Using
                dgv.DataSource = dt
            Else
                ' ExecuteNonQuery gives the rows changed by INSERT, UPDATE or DELETE, and -1 for
                ' other statements, so the message can show -1.
                Dim affectedRows As Integer = clsdbConnect.Command(cn, txtQuery.Text).ExecuteNonQuery()
                MsgBox("Executed;affected Rows=" & affectedRows.ToString)
            End If
        Catch ex As Exception
            ' Errors raised by the server, such as a syntax error in the typed query, appear here
            ' as their message text.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmControlPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

    Private Sub frmControlPanel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    Private Sub frmControlPanel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres the form on frmMain's size. The division gives a Double that is rounded into the
        ' position: a main width of 1000 and a form width of 400 give Left = 500 - 200 - 7 = 293.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = (frmMain.Size.Height) / 2 - Me.Size.Height / 2 - 40
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If My.Computer.Network.Ping(DataSource.Split("\")(0).Split(",")(0)) Then

            MsgBox("connected")

        End If

    End Sub

    Private Sub Button1_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The reachability check runs only when ServerModel is CLIENT in any letter case.
        If ServerModel.ToUpper = "CLIENT" Then

            If My.Computer.Network.IsAvailable = False Then

                MsgBox("Network is not available")

                Application.Exit()

            End If

            Dim Ip As String = ""

            Try

                ' Only the part before a backslash is looked up, so SRV\INSTANCE resolves SRV.
                Dim SplitServer As String() = DataSource.Split("\")

                Dim hosts As System.Net.IPHostEntry =
                    System.Net.Dns.GetHostEntry(SplitServer(0))

                ' The first IPv4 address is taken. A failed lookup is swallowed and leaves Ip
                ' empty, which the next check reports as no network.
                For Each Address As System.Net.IPAddress In hosts.AddressList
                    If Address.AddressFamily =
                        System.Net.Sockets.AddressFamily.InterNetwork Then
                        Ip = Address.ToString

                        Exit For
                    End If
                Next

            Catch ex As Exception

            End Try

            If Ip = "" Then
                MsgBox("Network is not available")

                Application.Exit()

            End If

            Dim mReturn As Boolean

            Dim firstPing As Boolean =
                My.Computer.Network.Ping(Ip)

            Dim secondPing As Boolean =
                My.Computer.Network.Ping(Ip)

            Dim thirdPing As Boolean =
                My.Computer.Network.Ping(Ip)

            ' The host counts as reachable if any of the three pings answers.
            If firstPing = False And secondPing = False And thirdPing = False Then
                mReturn = False

            Else
                mReturn = True

            End If

            If mReturn = False Then
                MsgBox("Network is not available")

                Application.Exit()

            End If

        End If

    End Sub
End Class
