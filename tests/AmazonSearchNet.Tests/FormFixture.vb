Imports System.IO
Imports System.Threading

''' <summary>
''' Starts the program's own form once, on a thread of its own with a message loop, from an .ini
''' written beforehand, and lets the tests act on it there and answer its message boxes.
''' </summary>
Public Class FormFixture
    Public Shared ReadOnly strAppPath As String = AmazonSearchNet.My.MyProject.Application.Info.DirectoryPath
    Public Shared ReadOnly strIniFile As String = Path.Combine(strAppPath, "AmazonBCVSearch.ini")
    Private Shared m_frm As frmAmazonSearch

    Public Sub New()
        File.WriteAllText(strIniFile, "[AmazonBCVSearch]" & vbCrLf & "WindowLocation=30,40,850,640" & vbCrLf & "AmazonLocale=US" & vbCrLf)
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
    End Sub

    ''' <summary>Runs a on the form's thread and waits for it.</summary>
    Public Shared Sub Run(ByVal a As Action)
        m_frm.Invoke(a)
    End Sub

    ''' <summary>Starts a on the form's thread without waiting, for a step that opens a box.</summary>
    Public Shared Sub Post(ByVal a As Action)
        m_frm.BeginInvoke(a)
    End Sub

    ''' <summary>
    ''' Waits for the program's message box, presses the button whose text holds strButton, and
    ''' returns the box's message.
    ''' </summary>
    Public Shared Function AnswerBox(Optional ByVal strButton As String = "OK") As String
        For i As Integer = 1 To 200
            Dim strMsg As String = Nothing
            Run(Sub()
                    For Each f As Form In Application.OpenForms
                        If f Is m_frm OrElse Not f.Modal Then Continue For
                        strMsg = String.Join(vbLf, (From c As Control In f.Controls Where Not TypeOf c Is Button Select c.Text).ToArray())
                        Dim btn As Button = (From c As Control In f.Controls Where TypeOf c Is Button AndAlso c.Text.Replace("&", "") = strButton).First()
                        f.BeginInvoke(Sub() btn.PerformClick())
                        Exit For
                    Next
                End Sub)
            If strMsg IsNot Nothing Then Return strMsg
            Thread.Sleep(50)
        Next
        Throw New TimeoutException("no message box")
    End Function
End Class

<CollectionDefinition("Form")>
Public Class FormCollection
    Implements ICollectionFixture(Of FormFixture)
End Class
