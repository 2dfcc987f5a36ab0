Imports System.IO
Imports Key
Imports System.Windows.Forms
Imports System.Management

''' <summary>
''' Registration form that checks a product key and serial code against the current Role, registers
''' the key in a remote database along with this PC's hardware details, and then activates it
''' locally. Load fills in the authentication code and the hardware fields. The register button
''' looks the key up in tblKey, records the customer in tblRegister, derives an activation code and
''' calls KeyActivate, which writes the local registration row and the License.txt and Role.ini
''' files. The re-register button reuses an existing registration when this PC's disk or processor
''' still matches.
''' </summary>
Public Class frmRegister
    ''' <summary>
    ''' GetHardDiskInfo, GetProcessorInfo and GetMemoryInfo fill these hardware fields, and they are
    ''' read when a registration row is inserted or compared; each keeps its initial value if its
    ''' WMI query yields nothing.
    ''' </summary>
    Dim ProcessorName As String = ""
    Dim ProcessorId As String = ""
    Dim DriveModel As String = ""
    Dim DriveSerialNumber As String = ""
    Dim MemorySize As Double = 0
    ''' <summary>
    ''' These four fields carry the registration data to bw_DoWork. It reads them instead of the
    ''' text boxes, so Reset can clear the form while the mail is still being built.
    ''' </summary>
    Dim LicenseKey As String = ""
    Dim CustomerName As String = ""
    Dim Details As String = ""
    Dim DealerMailId As String = ""

    Private Sub frmRegister_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error Resume Next ' the hardware (WMI) queries throw where WMI is missing, as under Mono
        ' Online server installs show ClientID as the authentication code, and every other
        ' combination asks Register.GetAuthenticationCode for one. KeyActivate and the
        ' activation-code generator later read this value from txtAuthentication.
        If Role = "ONLINE" And ServerModel.ToUpper = "SERVER" Then
            txtAuthentication.Text = ClientID
        Else
            txtAuthentication.Text = Register.GetAuthenticationCode
        End If
        ' Reset puts both combo boxes on index 0. Because of On Error Resume Next, a failing
        ' hardware query leaves its fields at their initial values and Load carries on.
        Reset()
        GetHardDiskInfo()
        GetProcessorInfo()
        GetMemoryInfo()
    End Sub

    Private Sub btnActivate_Click(sender As Object, e As EventArgs) Handles btnActivate.Click

        ' The checks run in order and stop at the first failure, so each press shows only one
        ' message.
        If txtSKey.Text = "" Then
            MsgBox("Please Enter the Serial Code")
            Exit Sub
        End If

        If txtPKey.Text = "" Then
            MsgBox("Please Enter the Product Key")
            Exit Sub
        End If

        Dim tpv As Boolean = False
        Dim onl As Boolean = False
        ' The product key must carry a marker that matches the current Role: TPV or DCV for
        ' PREMIUM, TVO or DVO for ONLINE. Contains is case-sensitive, and when Role is neither
        ' value no marker check is made.
        If Role = "PREMIUM" Then
            If txtPKey.Text.Contains("TPV") Or txtPKey.Text.Contains("DCV") Then
                tpv = True
            End If
        End If

        If Role = "PREMIUM" And tpv = False Then
            MsgBox("Please Enter Valid Product Key")
            Exit Sub
        End If

        If Role = "ONLINE" Then
            If txtPKey.Text.Contains("TVO") Or txtPKey.Text.Contains("DVO") Then
                onl = True
            End If
        End If

        If Role = "ONLINE" And onl = False Then
            MsgBox("Please Enter Valid Product Key")
            Exit Sub
        End If

        If txtActivation.Text = "" Then
            MsgBox("Please Enter the Activation Code")
            Exit Sub
        End If

        ' KeyActivate shows its own success or failure message, because Msg defaults to True.
        KeyActivate()

    End Sub

    Private Sub frmRegister_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmRegister_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Centres this form against frmMain's size rather than its screen position, using fixed
        ' offsets. For example, a 1024x768 main form and a 400x300 dialog give Left = 512 - 200 -
        ' 7 = 305 and Top = 384 - 150 - 42 = 192.
        Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7
        Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 42
    End Sub

    Private Sub btnOnlineRegister_Click(sender As Object, e As EventArgs) Handles btnOnlineRegister.Click

        If My.Computer.Network.IsAvailable = False Then
            MsgBox("Network is not available")
            Exit Sub
        End If

        ' Validation stops at the first missing field and moves the focus to it. A combo box
        ' counts as unchosen while it still shows the "-- Select --" text.
        If txtCustomerName.Text.Trim = "" Then
            MsgBox("You should enter Cutomer Name")
            txtCustomerName.Focus()
            Exit Sub
        End If

        If txtAddress.Text.Trim = "" Then
            MsgBox("You should enter Address")
            txtAddress.Focus()
            Exit Sub
        End If

        If txtMobileNo.Text.Trim = "" Then
            MsgBox("You should enter Mobile No")
            txtMobileNo.Focus()
            Exit Sub
        End If

        If cboBusiness.Text = "-- Select --" Then
            MsgBox("You should Choose Business")
            cboBusiness.Focus()
            Exit Sub
        End If

        If cboCountry.Text = "-- Select --" Then
            MsgBox("You should Choose Country")
            cboCountry.Focus()
            Exit Sub
        End If

        If txtPKey.Text.Trim = "" Then
            MsgBox("You should enter Product Key")
            Exit Sub
        End If

        If txtSKey.Text.Trim = "" Then
            MsgBox("You should enter Serial Key")
            Exit Sub
        End If

        Dim tpv As Boolean = False
        Dim onl As Boolean = False
        If Role = "PREMIUM" Then
            If txtPKey.Text.Contains("TPV") Or txtPKey.Text.Contains("DCV") Then
                tpv = True
            End If
        End If

        If Role = "PREMIUM" And tpv = False Then
            MsgBox("Please Enter Valid Product Key")
            Exit Sub
        End If

        If Role = "ONLINE" Then
            If txtPKey.Text.Contains("TVO") Or txtPKey.Text.Contains("DVO") Then
                onl = True
            End If
        End If

        If Role = "ONLINE" And onl = False Then
            MsgBox("Please Enter Valid Product Key")
            Exit Sub
        End If

        ' The last character of the product key is the key type: C for a client key and S for a
        ' server key, as the messages below show. The trimmed-empty check above guarantees at
        ' least one character, so Substring(Length - 1, 1) stays in range.
        Dim KeyType As String = txtPKey.Text.Substring(txtPKey.Text.Length - 1, 1)

        If ServerModel.ToUpper = "SERVER" Then
            If KeyType = "C" Then
                MsgBox("This license is for a client; the key is invalid.")
                Exit Sub
            End If
        End If

        If ServerModel.ToUpper = "CLIENT" Then
            If KeyType = "S" Then
                MsgBox("This license is for a server; the key is invalid.")
                Exit Sub
            End If
        End If

        ' Role follows the key's marker, and later lines win, so a key containing both TVO and TPV
        ' ends up PREMIUM. A key with only DVO leaves Role unchanged.
        If txtPKey.Text.Contains("TVO") Then Role = "ONLINE"
        If txtPKey.Text.Contains("TPV") Then Role = "PREMIUM"
        If txtPKey.Text.Contains("DCV") Then Role = "PREMIUM"

        ' Each hardware string is padded and then cut to a fixed width, so Substring never runs
        ' past the end. The insert trims the value again, so the net effect is truncation: a
        ' 62-character drive model keeps its first 50 characters, and "ABC" comes back as "ABC".
        Dim DriveModel1 As String = DriveModel.PadRight(50)
        DriveModel1 = DriveModel1.Substring(0, 50)

        Dim ProcessorName1 As String = ProcessorName.PadRight(50)
        ProcessorName1 = ProcessorName1.Substring(0, 50)

        Dim DriveSerialNumber1 As String = DriveSerialNumber.PadRight(30)
        DriveSerialNumber1 = DriveSerialNumber1.Substring(0, 30)

        Dim ProcessorId1 As String = ProcessorId.PadRight(30)
        ProcessorId1 = ProcessorId1.Substring(0, 30)

        Dim ComputerName1 As String = My.Computer.Name.PadRight(50)
        ComputerName1 = ComputerName1.Substring(0, 50)

        Dim OSFullName1 As String = My.Computer.Info.OSFullName.PadRight(50)
        OSFullName1 = OSFullName1.Substring(0, 50)

        ' The full license key is the product key, a hyphen and the serial code. Both tblKey and
        ' tblRegister are searched by this form of the key.
        Dim SerailKey As String = txtPKey.Text & "-" & txtSKey.Text

        LicenseKey = SerailKey
        CustomerName = txtCustomerName.Text
        ' Details is appended to rather than replaced, so a second press on the same form instance
        ' adds its lines after the first press's text.
        Details = Details & txtAddress.Text & "<br>"
        Details = Details & txtMobileNo.Text & "<br>"
        Details = Details & "Business : " & cboBusiness.Text & "<br>"

        Try
            ' Only active keys are found, joined to their dealer to get the dealer's mail address.
            ' If several rows come back, the loop keeps the values from the last row. Reg is
            ' converted from text to Boolean, so any value other than True or False throws and is
            ' reported by the Catch below.
            Dim dt As DataTable = SQLReg.GetDataTable("SELECT [tblKey].[Dealer],[tblKey].[Reg],[tblDealer].[MailID] FROM [tblKey],[tblDealer] WHERE [tblKey].[Dealer]=[tblDealer].[Dealer] AND [tblKey].[SerialKey]='" & SqlEscape(SerailKey) & "' AND [tblKey].[Active]='True'")
            Dim Dealer As String = "ADMIN"
            Dim isReg As Boolean = False
            Dim ans As Boolean = False
            For Each dr As DataRow In dt.Rows
                Dealer = dr("Dealer").ToString
                isReg = dr("Reg").ToString
                DealerMailId = dr("MailID").ToString
                ans = True
            Next
            If ans = True Then
                If isReg = True Then
                    MsgBox("This Key is already registered")
                    Exit Sub
                End If

                ' The product label stored in tblRegister depends on Role, as just set from the
                ' key marker.
                Dim prod As String = "PREMIUM VAT"
                If Role = "ONLINE" Then prod = "ONLINE VAT"

                ' Every text value goes through SqlEscape because the statement is built by
                ' concatenation. The date is Now() in the current culture's format, and RAM is the
                ' memory size in GB rounded to a whole number.
                Dim SQL As String = "INSERT INTO [tblRegister]" &
                    "([CustomerName],[ContactName],[Address],[MobileNo],[MailID],[Product],[SerialKey]," &
                    "[Dealer],[AuthCode],[AC],[Active],[Date],[ComputerName],[OS],[RAM],[Business],[Country]," &
                    "[DriveModel],[DriveSerialNumber],[ProcessorName],[ProcessorId],[Online],[WL])" &
                     " VALUES " &
                     " (" &
                     "'" & SqlEscape(Trim(txtCustomerName.Text)) & "'," &
                     "'" & SqlEscape(Trim(txtContactName.Text)) & "'," &
                     "'" & SqlEscape(Trim(txtAddress.Text)) & "'," &
                     "'" & SqlEscape(Trim(txtMobileNo.Text)) & "'," &
                     "'" & SqlEscape(Trim(txtMailID.Text)) & "'," &
                     "'" & prod & "'," &
                     "'" & SqlEscape(SerailKey) & "'," &
                     "'" & SqlEscape(Dealer) & "'," &
                     "'" & SqlEscape(txtAuthentication.Text) & "'," &
                     "'" & SqlEscape(Trim(txtActivation.Text)) & "'," &
                     "'" & "True" & "'," &
                     "'" & Now() & "'," &
                     "'" & SqlEscape(Trim(ComputerName1)) & "'," &
                     "'" & SqlEscape(Trim(OSFullName1)) & "'," &
                     "'" & Math.Round(MemorySize, 0).ToString & "'," &
                     "'" & SqlEscape(cboBusiness.Text) & "'," &
                     "'" & SqlEscape(cboCountry.Text) & "'," &
                     "'" & SqlEscape(Trim(DriveModel1)) & "'," &
                     "'" & SqlEscape(Trim(DriveSerialNumber1)) & "'," &
                     "'" & SqlEscape(Trim(ProcessorName1)) & "'," &
                     "'" & SqlEscape(Trim(ProcessorId1)) & "'," &
                     "'True'," &
                     "'True')"

                Dim st As Boolean = False
                ' st stays False only when SQLReg.Execute returns a nonzero value for both the
                ' insert and the key update. A 0 from either call skips activation and shows no
                ' message.
                If SQLReg.Execute(SQL, True) = 0 Then st = True

                SQL = "UPDATE [tblKey] SET [Reg] = '" & "True" & "' WHERE [SerialKey] ='" & SqlEscape(SerailKey) & "'"
                If SQLReg.Execute(SQL, True) = 0 Then st = True

                If st = False Then
                    ' The activation code is derived from the product key, the serial code and
                    ' this PC's authentication code. It is written to the server row and then
                    ' checked by KeyActivate exactly as a hand-typed code would be. A failure to
                    ' store the code is ignored, so activation still goes ahead.
                    txtActivation.Text = Key.Register.GetActivationCode(txtPKey.Text, txtSKey.Text, txtAuthentication.Text, "<ACTIVATION_SECRET>")
                    Try
                        SQL = "UPDATE [tblRegister] SET [AC] = '" & SqlEscape(txtActivation.Text) & "' WHERE [SerialKey] ='" & SqlEscape(SerailKey) & "'"
                        SQLReg.Execute(SQL, True)
                    Catch ex As Exception
                    End Try
                    ' The mail worker reads the fields set above, not the text boxes, so the Reset
                    ' on the next line does not change what it sends. RunWorkerAsync throws if the
                    ' worker is still busy from an earlier press, and the outer Catch reports that
                    ' exception.
                    bw.RunWorkerAsync()
                    Reset()
                    MsgBox("The Key has been Registered")
                    KeyActivate()
                End If

            Else
                MsgBox("This Key is not issued!!")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when Key.Register.Activate accepts the four values. On success it records the
    ''' registration in the local TPVSETUP database, sets IsRegistered (and ClientLicense for C
    ''' keys), hides the trial label, and writes License.txt and Role.ini under Resources. Passing
    ''' Msg = False suppresses both the success and failure messages, so the caller can show its
    ''' own.
    ''' </summary>
    Function KeyActivate(Optional Msg As Boolean = True) As Boolean

        If txtPKey.Text.Contains("TVO") Then Role = "ONLINE"
        If txtPKey.Text.Contains("TPV") Then Role = "PREMIUM"
        If txtPKey.Text.Contains("DCV") Then Role = "PREMIUM"

        If Key.Register.Activate(txtPKey.Text, txtSKey.Text, txtActivation.Text, txtAuthentication.Text) Then

            Dim KeyType As String = txtPKey.Text.Substring(txtPKey.Text.Length - 1, 1)
            Dim SQL As String

            Dim cn As New clsdbConnect("TPVSETUP")
            Dim st As Boolean = False
            ' The local row is keyed by authentication code: an existing row is updated, otherwise
            ' a new one is inserted, so repeated activations on one PC do not add more rows for
            ' the same code.
            Dim dt As DataTable = cn.GetDataTable("SELECT * FROM [tblRegister] WHERE [AuthCode]='" & SqlEscape(txtAuthentication.Text) & "'", False)
            For Each dr As DataRow In dt.Rows
                st = True
            Next
            If st = True Then
                ' Concatenating True writes the text "True", and DateTime.Now is written in the
                ' current culture's format.
                SQL = "UPDATE [tblRegister] SET [SKey] = '" & SqlEscape(txtSKey.Text) & "',[PKey] = '" & SqlEscape(txtPKey.Text) & "',[AC]='" & SqlEscape(txtActivation.Text) & "',[SM]='" & SqlEscape(KeyType) & "',[RegDate] = '" & DateTime.Now & "',[IsReg] ='" & True & "' WHERE [AuthCode]='" & SqlEscape(txtAuthentication.Text) & "'"
                cn.Execute1(SQL, True)
            Else
                SQL = "INSERT INTO [tblRegister] " &
                                        "([PID],[PCO],[SKey],[PKey],[AC],[SM],[RegDate],[IsReg],[AuthCode]) " &
                                        "VALUES " &
                                        "(1,'TPV','" & SqlEscape(txtSKey.Text) & "','" & SqlEscape(txtPKey.Text) & "','" & SqlEscape(txtActivation.Text) & "','" & SqlEscape(KeyType) & "','" & DateTime.Now & "','" & True & "','" & SqlEscape(txtAuthentication.Text) & "')"
                cn.Execute1(SQL, True)
            End If

            IsRegistered = True
            ' This line only ever sets ClientLicense to True; a server key leaves its current
            ' value unchanged.
            If KeyType = "C" Then ClientLicense = True

            frmMain.lblTrial.Visible = False
            If Msg = True Then MessageBox.Show("Activation Success")

            ' A StreamWriter opened with just a path overwrites any existing License.txt. The
            ' Resources folder must already exist, or the constructor throws.
            Dim objWriter As New System.IO.StreamWriter(Application.StartupPath & "\Resources\" & "License.txt")
            objWriter.WriteLine(PNAME & " LICENSE DETAILS")
            objWriter.WriteLine("=========================================================")
            objWriter.WriteLine("")
            objWriter.WriteLine("Serial Key : " & txtPKey.Text & "-" & txtSKey.Text)
            objWriter.WriteLine("Authentication Code : " & txtAuthentication.Text)
            objWriter.WriteLine("Activation Code : " & txtActivation.Text)
            If KeyType = "S" Then
                objWriter.WriteLine("User : Server")
            End If
            If KeyType = "C" Then objWriter.WriteLine("User : Client")
            objWriter.WriteLine("Version : " & Role)

            objWriter.Close()

            frmMain.ToolStripStatusProduct.Text = Role & " " & My.Application.Info.Version.ToString

            ' Role.ini holds a single line: the Role value as it stands after the marker mapping
            ' above.
            Dim path As String = Application.StartupPath & "\Resources"
            objWriter = New System.IO.StreamWriter(path & "\Role.ini")
            objWriter.WriteLine(Role)
            objWriter.Close()

            Return True
        Else
            If Msg = True Then MessageBox.Show("Activation Failed")
        End If
        Return False
    End Function

    ''' <summary>
    ''' Clears only the customer fields; the keys, the authentication code and the activation code
    ''' stay. Setting SelectedIndex = 0 requires each combo box to hold at least one item.
    ''' </summary>
    Sub Reset()
        txtCustomerName.Text = ""
        txtContactName.Text = ""
        txtMobileNo.Text = ""
        txtAddress.Text = ""
        txtMailID.Text = ""
        cboBusiness.SelectedIndex = 0
        cboCountry.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value stays inside its quoted SQL literal; for example,
    ''' O'Neil becomes O''Neil. Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlEscape(value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Sends the registration notice over SMTP on the BackgroundWorker thread. Any exception,
    ''' including a failed send, is swallowed, so the registration result the user sees is
    ''' unaffected.
    ''' </summary>
    Private Sub bw_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        Try

            If My.Computer.Network.IsAvailable = False Then
                MsgBox("Network is not available")
                Exit Sub
            End If

            Dim mail = New System.Net.Mail.MailMessage()
            mail.From = New System.Net.Mail.MailAddress("mail@vendor.example")
            mail.To.Add("registrations@vendor.example")
            ' The dealer's address comes from the tblKey lookup and is added as a blind copy only
            ' when one was found.
            If DealerMailId <> "" Then 'Dealer
                mail.Bcc.Add(DealerMailId)
            End If

            mail.Subject = "EXAMPLE POS Registration Information for License '" & LicenseKey & "'"
            Dim Body As String = "'" & LicenseKey & "' is the registered key for '" & CustomerName & "'." & "<br>"
            Body = Body & "Details :" & "<br>"
            Body = Body & Details & "<br>"
            mail.Body = Body
            mail.IsBodyHtml = True
            Dim smtp = New System.Net.Mail.SmtpClient("smtpout.secureserver.net")
            smtp.Port = 587
            smtp.UseDefaultCredentials = False
            ' Port 587 with EnableSsl upgrades the connection with STARTTLS before the credentials
            ' are sent.
            smtp.EnableSsl = True
            smtp.Credentials = New System.Net.NetworkCredential("mail@vendor.example", "<SMTP_PASSWORD>")
            smtp.EnableSsl = True
            smtp.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.Network
            smtp.Send(mail)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnReRegister_Click(sender As Object, e As EventArgs) Handles btnReRegister.Click
        If My.Computer.Network.IsAvailable = False Then
            MsgBox("Network is not available")
            Exit Sub
        End If

        If txtPKey.Text.Trim = "" Then
            MsgBox("You should enter Product Key")
            Exit Sub
        End If

        If txtSKey.Text.Trim = "" Then
            MsgBox("You should enter Serial Key")
            Exit Sub
        End If

        Dim tpv As Boolean = False
        Dim onl As Boolean = False
        If Role = "PREMIUM" Then
            If txtPKey.Text.Contains("TPV") Or txtPKey.Text.Contains("DCV") Then
                tpv = True
            End If
        End If

        If Role = "PREMIUM" And tpv = False Then
            MsgBox("Please Enter Valid Product Key")
            Exit Sub
        End If

        If Role = "ONLINE" Then
            If txtPKey.Text.Contains("TVO") Or txtPKey.Text.Contains("DVO") Then
                onl = True
            End If
        End If

        If Role = "ONLINE" And onl = False Then
            MsgBox("Please Enter Valid Product Key")
            Exit Sub
        End If

        ' Re-registration needs an existing tblRegister row for this key. The loop keeps the
        ' stored drive serial and processor id from the last row.
        Dim SerailKey As String = txtPKey.Text & "-" & txtSKey.Text
        Dim DriveSerialNumber1 As String = ""
        Dim ProcessorId1 As String = ""
        Dim Gotit As Boolean = False
        Dim dt As DataTable = SQLReg.GetDataTable("SELECT [DriveSerialNumber],[ProcessorId] FROM [tblRegister] WHERE [SerialKey]='" & SqlEscape(SerailKey) & "'")
        For Each dr As DataRow In dt.Rows
            DriveSerialNumber1 = dr("DriveSerialNumber").ToString
            ProcessorId1 = dr("ProcessorId").ToString
            Gotit = True
        Next
        If Gotit = True Then
            Dim Match As Boolean = False
            ' The hardware is read again here, so the comparison uses this PC's current values
            ' rather than the ones read at load.
            GetHardDiskInfo()
            GetProcessorInfo()
            ' Either match is enough; after a disk swap, for example, the processor id still
            ' matches. Both sides are trimmed, so padding stored at registration makes no
            ' difference.
            If DriveSerialNumber.Trim = DriveSerialNumber1.Trim Then Match = True
            If ProcessorId.Trim = ProcessorId1.Trim Then Match = True

            If Match = True Then
                ' A new activation code is built for the current authentication code, so a PC
                ' whose code has changed can activate again. The server row is then updated with
                ' that code and the current drive details, and the stored processor id is left as
                ' it was.
                txtActivation.Text = Key.Register.GetActivationCode(txtPKey.Text, txtSKey.Text, txtAuthentication.Text, "<ACTIVATION_SECRET>")
                If KeyActivate(False) = True Then
                    SQLReg.Execute("UPDATE [tblRegister] SET [AuthCode]='" & SqlEscape(txtAuthentication.Text) & "',[AC] = '" & SqlEscape(txtActivation.Text) & "',[DriveModel]='" & SqlEscape(DriveModel) & "',[DriveSerialNumber]='" & SqlEscape(DriveSerialNumber) & "' WHERE [SerialKey] ='" & SqlEscape(SerailKey) & "'", True)
                    MsgBox("Activation Success")
                Else
                    MsgBox("Activation Failed")
                End If
            Else
                MsgBox("The information on your PC does not match")
            End If
        Else
            MsgBox("This Key is not registered !!!")
        End If

    End Sub

    Private Sub toolStripPaste_Click(sender As Object, e As EventArgs) Handles toolStripPaste.Click
        Try
            ' Accepts only 10-character text containing a TPV, TVO or DCV marker, split at the
            ' hyphen into product key and serial; for example, "ABTPV-1234" gives "ABTPV" and
            ' "1234". Text without a hyphen makes data(1) throw after txtPKey has already been
            ' set, and that exception is ignored.
            If Clipboard.ContainsText() Then
                Dim tmp As String = Clipboard.GetText
                If tmp.Length <> 10 Then Exit Sub
                If tmp.Contains("TPV") = False AndAlso tmp.Contains("TVO") = False AndAlso tmp.Contains("DCV") = False Then Exit Sub
                Dim data() As String = tmp.Split("-"c)
                txtPKey.Text = data(0)
                txtSKey.Text = data(1)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub bw_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
    End Sub

#Region "PC Information"
    ''' <summary>
    ''' Asks WMI for every disk drive and skips USB drives. Each remaining drive overwrites the
    ''' fields, so the last non-USB drive enumerated wins. A drive with a null property throws on
    ''' ToString and is skipped, but a serial already read before a failing model read stays set.
    ''' </summary>
    Private Sub GetHardDiskInfo()
        Dim diskClass As New ManagementClass("Win32_DiskDrive")
        Dim disks As ManagementObjectCollection = diskClass.GetInstances()
        For Each disk As ManagementObject In disks
            Try
                If disk("InterfaceType").ToString <> "USB" Then
                    DriveSerialNumber = disk("SerialNumber").ToString
                    DriveModel = disk("Model").ToString
                End If
            Catch
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Each processor overwrites the name and id, so on a machine with several processors the last
    ''' one enumerated is kept.
    ''' </summary>
    Private Sub GetProcessorInfo()
        Dim tmp As String = ""
        Dim diskClass As New ManagementClass("Win32_Processor")
        Dim disks As ManagementObjectCollection = diskClass.GetInstances()
        For Each disk As ManagementObject In disks
            Try
                ProcessorName = disk("Name").ToString
                ProcessorId = disk("ProcessorId").ToString
            Catch
            End Try
        Next
    End Sub

    ''' <summary>
    ''' TotalPhysicalMemory is in bytes, and three divisions by 1024 give GiB; for example,
    ''' 8589934592 bytes become 8.0. The insert later rounds with Math.Round, which rounds halves to
    ''' even, so 2.5 becomes 2.
    ''' </summary>
    Private Sub GetMemoryInfo()
        Try
            'Get Total Physical memory
            Dim totMem As Double = My.Computer.Info.TotalPhysicalMemory
            totMem = (totMem / 1024)
            totMem = (totMem / 1024)
            totMem = (totMem / 1024)

            MemorySize = totMem

        Catch
        End Try

    End Sub
#End Region

End Class
