' Shared by the tests: they run one at a time (the program keeps its state in module globals),
' and the "Database" ones after the program's own start: mdlStartUp.StartUp reads
' Resources\ServerName.ini beside the runner and restores TPVSETUP and TPVDEMO on the SQL Server
' stand-in that tests/run starts; the main window loads and shows the login window, and admin
' logs in to DEMO through it.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

<CollectionDefinition("Database")>
Public Class DatabaseCollection
    Implements ICollectionFixture(Of FirstRun)
End Class

Public Class FirstRun
    Private ReadOnly Forms As Global.Trader.My.MyProject.MyForms = Global.Trader.My.MyProject.Forms

    Public Sub New()
        ' Mono's answer to an exception on the UI thread, with no one to click its dialog, is Application.Exit,
        ' which closes the main window for every later test; print it and go on, as the dialog's Continue would.
        ' (The tests' bodies run on xunit's threads, where Mono's text boxes now and then throw while painting.)
        AddHandler Application.ThreadException, Sub(s, e) Console.WriteLine(e.Exception)
        mdlStartUp.StartUp()
        Forms.frmMain.Show()
        Application.DoEvents()
        Forms.frmLogin.cboCompany.SelectedIndex = Forms.frmLogin.cboCompany.FindStringExact("DEMO COMPANY")
        Forms.frmLogin.txtUserName.Text = "admin"
        Forms.frmLogin.txtPassword.Text = "admin"
        Forms.frmLogin.btnLogin.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Runs Work and closes every message box it shows; answers how many there were.</summary>
    Public Shared Function Messages(Work As System.Action) As Integer
        Return Answered(Work)
    End Function

    ''' <summary>The texts of the message boxes the last Answered closed.</summary>
    Public Shared ReadOnly Said As New List(Of String)

    ''' <summary>Runs Work, closing every message box (counted) and the first-bill number prompt;
    ''' Dialog answers any other window Work opens as a dialog.</summary>
    Public Shared Function Answered(Work As System.Action, Optional Dialog As Action(Of Form) = Nothing) As Integer
        Dim n As Integer
        Said.Clear()
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                       If f.GetType.Name = "MessageBoxForm" Then
                                           ' Mono's message box draws its text itself, from this field.
                                           Said.Add(CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                           n += 1 : f.Close()
                                       ElseIf f.GetType Is GetType(Form) Then
                                           f.Close() ' Mono's InputBox
                                       ElseIf f.Modal AndAlso f.Visible AndAlso Dialog IsNot Nothing Then
                                           Dialog(f)
                                       End If
                                   Next
                               End Sub
            t.Start()
            Work()
        End Using
        Return n
    End Function
End Class

''' <summary>What a user's hands and eyes do in the program's windows, for every test.</summary>
Public Module UserActs
    ''' <summary>Where the printer stand-in (stubs/printer.sh) appends each job it receives.</summary>
    Public Const PrinterFile As String = "/tmp/printer/POS.out"

    ''' <summary>Runs Work on a machine of culture Name (en-GB writes the day first, de-DE a decimal
    ''' comma), then puts the culture back.</summary>
    Public Sub InCulture(Name As String, Work As System.Action)
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(Name)
        Try
            Work()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub

    ''' <summary>Lets the windows' background work run until Done holds (30 s at most).</summary>
    Public Sub Await(Done As Func(Of Boolean))
        Dim Until As Date = Now.AddSeconds(30)
        While Not Done() AndAlso Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>Waits until a window's background load has filled Lists.</summary>
    Public Sub Loaded(ParamArray Lists() As ComboBox)
        Await(Function() Lists.All(Function(c) c.Items.Count > 0))
    End Sub

    ''' <summary>Raises c's event as a key or the mouse does (Method: OnKeyUp, OnMouseDoubleClick, ...).</summary>
    Public Sub Raise(c As Control, Method As String, e As EventArgs)
        GetType(Control).GetMethod(Method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ''' <summary>Types Text into a grid cell: the cell becomes active, takes the text, a key comes up.</summary>
    Public Sub Typed(g As FlexCell.Grid, Row As Integer, Col As Integer, Text As String)
        g.Cell(Row, Col).SetFocus()
        g.Cell(Row, Col).Text = Text
        Raise(g, "OnKeyUp", New KeyEventArgs(Keys.D0))
    End Sub

    ''' <summary>Where the printer's output ends now: a job printed next starts there.</summary>
    Public Function PrinterEnd() As Long
        Return New IO.FileInfo(PrinterFile).Length
    End Function

    ''' <summary>The bytes the printer received from Start on, as text, once Expected shows in them.</summary>
    Public Function Received(Start As Long, Expected As String) As String
        Dim Got As String = ""
        For i As Integer = 1 To 200
            Dim All As Byte() = IO.File.ReadAllBytes(PrinterFile)
            Got = System.Text.Encoding.GetEncoding(28591).GetString(All, CInt(Start), All.Length - CInt(Start))
            If Got.Contains(Expected) Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Return Got
    End Function

    ''' <summary>The PostScript jobs the printer received from byte Start on, each in a file of its own (other runs may print to it too).</summary>
    Public Function Jobs(Start As Long) As List(Of String)
        Dim Latin1 As System.Text.Encoding = System.Text.Encoding.GetEncoding(28591)
        Dim All As Byte() = IO.File.ReadAllBytes(PrinterFile)
        Return Latin1.GetString(All, CInt(Start), All.Length - CInt(Start)).Split({"%!PS"}, StringSplitOptions.None).Skip(1).Select(
            Function(Job)
                Dim Ps As String = IO.Path.GetTempFileName()
                IO.File.WriteAllText(Ps, "%!PS" & Job, Latin1)
                Return Ps
            End Function).ToList
    End Function

    ''' <summary>The text of the pages the printer received from byte Start on (as ghostscript's txtwrite
    ''' gives it in Format, e.g. -dTextFormat=1 with each text's place), once Expected shows in it.</summary>
    Public Function Printed(Start As Long, Expected As String, Optional Format As String = "") As String
        Dim Pages As String = ""
        For i As Integer = 1 To 200
            Pages = ""
            For Each Ps As String In Jobs(Start)
                Pages &= Run("gs", "-q -sDEVICE=txtwrite " & Format & " -o - " & Ps)
                IO.File.Delete(Ps)
            Next
            If Pages.Contains(Expected) Then Exit For
            Threading.Thread.Sleep(300)
        Next
        Return Pages
    End Function

    ''' <summary>Prints the document a preview window shows (on the printer again, not the preview), so what
    ''' it shows can be read back.</summary>
    Public Sub PrintPreviewed(f As Form)
        If Not TypeOf f Is PrintPreviewDialog Then Exit Sub
        Dim pd As Printing.PrintDocument = CType(f, PrintPreviewDialog).Document
        pd.PrintController = New Printing.StandardPrintController
        pd.Print()
    End Sub

    ''' <summary>Runs Program with Args to its end; answers what it wrote.</summary>
    Public Function Run(Program As String, Args As String) As String
        Using p As Process = Process.Start(New ProcessStartInfo(Program, Args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim Out As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return Out
        End Using
    End Function
End Module
