Imports System.IO

<Collection("Form")>
Public Class StartTests

    <Fact>
    Public Sub StartRestoresTheProfileAndClosingWritesIt()
        ' Place, size, site (Foreign Book greyed), Input menu choice and recent inputs as the .ini had them.
        Assert.Equal("{X=30,Y=40}|{Width=850, Height=640}|True|False|True|新潮社,講談社", FormFixture.strStartState)
        ' Only menu items marked Available are compared, so hidden entries do not count.
        FormFixture.Run(Sub()
                            Dim frm As frmAmazonSearch = gfrmMain
                            Assert.Equal("Amazon Book/CD/Video Search v0.1d", frm.Text)
                            Assert.Equal({"Book", "CD", "Video", "Filter1", "Filter2"}, (From p As TabPage In frm.tabSearch.TabPages Select p.Text).ToArray())
                            Assert.Equal({"List 1", "List 2", "List 3", "List 4"}, (From p As TabPage In frm.tabItemList.TabPages Select p.Text).ToArray())
                            Assert.Equal({"Site", "Input", "Column", "SubList", "Option", "Help"}, (From m As ToolStripItem In frm.MenuStrip1.Items Where m.Available Select m.Text).ToArray())
                            ' Moving the form and then calling Terminate must write the new place
                            ' into the .ini file while keeping the restored size of 850 by 640.
                            frm.Location = New Point(70, 80)
                            Terminate()
                        End Sub)
        Dim strIni As String = File.ReadAllText(FormFixture.strIniFile)
        Assert.Contains("WindowLocation=70,80,850,640", strIni)
        Assert.Contains("AmazonLocale=", strIni)
    End Sub

End Class
