''' <summary>
''' Starts up and shuts down the application and holds the globals the rest of the code reads.
''' `Init` runs once from the form's Load handler. `Init_Var` runs first so `gfrmMain` and
''' `gstrAppPath` are ready for the later steps, which run in a fixed order (views and profile, then
''' menus, options, recent input, mediator and version). After `Init` returns, the form sets
''' `gblnFormLoaded`, and from then on its event handlers respond. `Terminate` saves the profile
''' when the form closes.
''' </summary>
Module mInit
    Public gfrmMain As frmAmazonSearch
    Public gstrAppPath As String
    Public Const gblnDisplayFullColumn = False
    Public gblnFormLoaded As Boolean = False

    Public Sub Init()
        Init_Var()
        Init_ItemInfo()

        Init_View()
        Init_Profile()

        Init_Menu()
        CreateAddtionalComboBox()

        Init_Option()

        Init_RecentInput()

        Init_Mediator()

        Init_Version()

    End Sub

    Public Sub Init_Var()
        ' Uses the form's default instance, which is the same object whose Load handler called
        ' `Init`.
        gfrmMain = frmAmazonSearch
        gstrAppPath = My.Application.Info.DirectoryPath
        ' Makes sure the path ends in a backslash so file names can be appended directly; for
        ' example `C:\App` becomes `C:\App\`.
        If Microsoft.VisualBasic.Right(My.Application.Info.DirectoryPath, 1) <> "\" Then
            gstrAppPath &= "\"
        End If

    End Sub
    
    Public Sub Terminate()
        Save_Profile()
    End Sub
End Module
