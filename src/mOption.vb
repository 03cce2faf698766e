Module mOption

    Public opt As clsOption
    Public pf As clsProfileSection
    Public pfri As clsProfileSection

    Public Sub Init_Profile()

        ' Both sections must be loaded before GetProfileSection is called, otherwise it returns
        ' Nothing.
        Dim pfmgr As New clsProfileManager(gstrAppPath, "AmazonBCVSearch.ini")

        pfmgr.LoadSection("AmazonBCVSearch")
        pfmgr.LoadSection("RecentInput")

        ' Get the global default profile section
        pf = pfmgr.GetProfileSection("AmazonBCVSearch")
        pfri = pfmgr.GetProfileSection("RecentInput")

        ' Create a Preference object for the application
        opt = New clsOption()

        ' Config for frmMain
        pf.SetWindow(opt)

    End Sub

    Public Sub Init_Option()


        ' option
        opt.SetDefault()

        ' Defaults are set first, so keys absent from the file keep their defaults. Load mode is
        ' on only while file values are applied.
        opt.SetLoadMode(True)
        pf.Load(opt)
        opt.SetLoadMode(False)

    End Sub

    Public Sub Save_Profile()

        ' -------------------------------- *.ini
        ' option
        opt.SaveForTermination()

        ' ric
        pfri.Save(ric)

    End Sub

End Module
