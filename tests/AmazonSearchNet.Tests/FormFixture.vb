Imports System.IO
Imports System.Net
Imports System.Threading

''' <summary>
''' Starts the stand-in service twice (the right key, and a wrong one), then the program's own form
''' once, on a thread of its own with a message loop, from an .ini written beforehand; the tests
''' act on the form there and answer its message boxes.
''' </summary>
Public Class FormFixture
    Implements IDisposable
    Public Shared ReadOnly strAppPath As String = AmazonSearchNet.My.MyProject.Application.Info.DirectoryPath
    Public Shared ReadOnly strIniFile As String = Path.Combine(strAppPath, "AmazonBCVSearch.ini")
    Public Shared ReadOnly strInfoFile As String = Path.Combine(strAppPath, "info.xml")
    Public Shared ReadOnly proxyGood As New WebProxy("http://127.0.0.1:18091")
    Public Shared ReadOnly proxyWrongKey As New WebProxy("http://127.0.0.1:18092")
    Public Shared strStartState As String
    Private Shared m_frm As frmAmazonSearch
    Private m_servers As New List(Of Process)

    Public Sub New()
        Dim strServer As String = Path.Combine(strAppPath, "../../../../../stubs/server/bin/Debug/net48/EcsServer.exe")
        File.Copy(Path.Combine(Path.GetDirectoryName(strServer), "info.xml"), strInfoFile, True)
        m_servers.Add(StartServer(strServer, "18091", Environment.GetEnvironmentVariable("ABCVS_SECRET_KEY")))
        m_servers.Add(StartServer(strServer, "18092", "another-key"))
        WebRequest.DefaultWebProxy = proxyGood
        File.WriteAllText(strIniFile, "[AmazonBCVSearch]" & vbCrLf & "WindowLocation=30,40,850,640" & vbCrLf & "AmazonLocale=US" & vbCrLf & "BookInput=BrowseNode" & vbCrLf &
                          "[RecentInput]" & vbCrLf & "BookPublisher01=新潮社" & vbCrLf & "BookPublisher02=講談社" & vbCrLf)
        Dim started As New ManualResetEvent(False)
        Dim ui As New Thread(Sub()
                                 m_frm = AmazonSearchNet.My.MyProject.Forms.frmAmazonSearch
                                 AddHandler m_frm.Shown, Sub() started.Set()
                                 Application.Run(m_frm)
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        started.WaitOne()
        strStartState = Run(Function() String.Join("|", gfrmMain.Location, gfrmMain.Size, gfrmMain.USToolStripMenuItem.Checked, gfrmMain.optForeignBook.Enabled,
                                                   gfrmMain.Controls.Find("cboBookBrowseNode", True)(0).Visible,
                                                   String.Join(",", From o In gfrmMain.cboBookPublisher.Items Select strText = o.ToString())))
    End Sub

    Private Function StartServer(ByVal strServer As String, ByVal strPort As String, ByVal strKey As String) As Process
        Dim psi As New ProcessStartInfo("mono", """" & strServer & """ " & strPort & " """ & strInfoFile & """")
        psi.UseShellExecute = False
        psi.EnvironmentVariables("ABCVS_SECRET_KEY") = strKey
        Dim p As Process = Process.Start(psi)
        For i As Integer = 1 To 100
            Try
                Using New Sockets.TcpClient("127.0.0.1", CInt(strPort))
                End Using
                Exit For
            Catch ex As Sockets.SocketException
                Thread.Sleep(100)
            End Try
        Next
        Return p
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p As Process In m_servers
            p.Kill()
        Next
    End Sub

    ''' <summary>Runs a on the form's thread and waits for it.</summary>
    Public Shared Sub Run(ByVal a As Action)
        m_frm.Invoke(a)
    End Sub

    Public Shared Function Run(Of T)(ByVal f As Func(Of T)) As T
        Return CType(m_frm.Invoke(f), T)
    End Function

    ''' <summary>Starts a on the form's thread without waiting, for a step that opens a box.</summary>
    Public Shared Sub Post(ByVal a As Action)
        m_frm.BeginInvoke(a)
    End Sub

    ''' <summary>
    ''' Waits for the program's message box, presses the button whose text is strButton, and
    ''' returns the box's message.
    ''' </summary>
    Public Shared Function AnswerBox(Optional ByVal strButton As String = "OK") As String
        For i As Integer = 1 To 400
            Dim strMsg As String = Run(Function()
                                           For Each f As Form In Application.OpenForms
                                               If f Is m_frm OrElse Not f.Modal Then Continue For
                                               Dim btn As Button = (From c As Control In f.Controls Where TypeOf c Is Button AndAlso c.Text.Replace("&", "") = strButton).First()
                                               btn.PerformClick()
                                               ' Mono's message box draws its text itself and keeps it in msgbox_text.
                                               Return f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f).ToString()
                                           Next
                                           Return Nothing
                                       End Function)
            If strMsg IsNot Nothing Then
                ' Gives the code after the box time to go on before the test does.
                Thread.Sleep(200)
                Return strMsg
            End If
            Thread.Sleep(50)
        Next
        Throw New TimeoutException("no message box")
    End Function

    ''' <summary>Brings list n to the front, emptied (answering its question), on the given site.</summary>
    Public Shared Sub UseList(ByVal n As Integer, Optional ByVal strSite As String = "JP")
        Run(Sub()
                gfrmMain.tabItemList.SelectedIndex = n - 1
                opt.SetLocale(strSite)
            End Sub)
        If Run(Function() clview.si IsNot Nothing) Then
            Post(AddressOf clview.Clear)
            AnswerBox("Yes")
            While Run(Function() clview.si IsNot Nothing)
                Thread.Sleep(50)
            End While
        End If
    End Sub

    ''' <summary>Presses a button as a user does, showing the tab it is on first.</summary>
    Public Shared Sub Press(ByVal cmd As Button)
        Dim ctl As Control = cmd
        While ctl.Parent IsNot Nothing
            If TypeOf ctl Is TabPage Then CType(ctl.Parent, TabControl).SelectedTab = CType(ctl, TabPage)
            ctl = ctl.Parent
        End While
        cmd.PerformClick()
    End Sub

    ''' <summary>Presses the button and waits until the list's search stops or pauses.</summary>
    Public Shared Sub Search(ByVal cmd As Button)
        Post(Sub() Press(cmd))
        ' Returns once the press has run, or has opened a box.
        Run(Sub() Application.DoEvents())
        WaitSearch()
    End Sub

    ''' <summary>Searches list n with Pause Mode off, so every page comes in.</summary>
    Public Shared Sub SearchAll(ByVal n As Integer, ByVal cmd As Button, ByVal setup As Action)
        UseList(n)
        Run(Sub()
                For Each cmdClear As Button In {gfrmMain.cmdClearBookSearch, gfrmMain.cmdClearCDSearch, gfrmMain.cmdClearVideoSearch}
                    Press(cmdClear)
                Next
                gfrmMain.chkPauseMode1.Checked = False
                setup()
            End Sub)
        Search(cmd)
        Run(Sub() gfrmMain.chkPauseMode1.Checked = True)
    End Sub

    ''' <summary>The pop-up menu on screen, found among the strips that Mono's ToolStripManager keeps.</summary>
    Public Shared Function OpenMenu() As ToolStripDropDown
        Dim strips As List(Of WeakReference) = GetType(ToolStripManager).GetField("toolstrips", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        Return (From w In strips.ToArray() Let s = TryCast(w.Target, ContextMenuStrip) Where s IsNot Nothing AndAlso s.Visible Select s).Last()
    End Function

    ''' <summary>Drops text on a control as a drag from another control would.</summary>
    Public Shared Sub Drop(ByVal ctl As Control, ByVal strText As String)
        Dim data As New DataObject(DataFormats.Text, strText)
        Dim e As New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
        For Each strMethod As String In {"OnDragEnter", "OnDragDrop"}
            ctl.GetType().GetMethod(strMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {e})
        Next
        Assert.Equal(DragDropEffects.Copy, e.Effect)
    End Sub

    ''' <summary>Rows in the list in front.</summary>
    Public Shared Function Rows() As Integer
        Return Run(Function() clview.LV.Items.Count)
    End Function

    Public Shared Sub WaitSearch()
        For i As Integer = 1 To 600
            If Run(Function() clview.si IsNot Nothing AndAlso clview.si.enumStatus <> SearchStatus.inSearch) Then Exit Sub
            Thread.Sleep(50)
        Next
        Throw New TimeoutException("search did not stop: " & AnswerBox())
    End Sub

    ''' <summary>The text of a column in every row of the list in front.</summary>
    Public Shared Function Column(ByVal strName As String) As String()
        Return Run(Function() (From lvi As ListViewItem In clview.LV.Items Select lvi.SubItems(clview.LV.Columns.IndexOfKey(strName)).Text).ToArray())
    End Function

    Public Shared Function Strip() As String
        Return Run(Function() String.Join(" ", From item As ToolStripItem In gfrmMain.Controls.OfType(Of StatusStrip)().First(Function(s) s.Visible).Items Where item.Text.Trim() <> "" Select item.Text.Trim()))
    End Function
End Class

<CollectionDefinition("Form")>
Public Class FormCollection
    Implements ICollectionFixture(Of FormFixture)
End Class
