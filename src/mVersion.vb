''' -----------------------------------------------------------
''' <summary>
''' ローカルバージョンを表す文字列を定義しておく
''' </summary>
''' -----------------------------------------------------------
''' <version>0.1d</version>
''' <history>
''' 0.1a : 新規作成
''' 1.0.1 : AAW関連ファイル、フォルダは１ドライブに集約する
''' 1.2.1 : バージョンアップ
''' 1.3.1 : バージョンアップ
''' 1.3.2 : バージョンアップ
''' 1.3.3 : バージョンアップ
''' 1.3.4 : バージョンアップ
''' 1.4.0 : バージョンアップ
''' 1.4.1 : バージョンアップ
''' 1.4.1 : HELP 機能を追加
''' 1.4.2 : HELP を整備
''' 1.5.0 : DLLバージョンをチェックするように機能を追加
''' 1.7.0m : 開発版。
''' </history>
''' -----------------------------------------------------------
Module mVersion

    ''' <summary>
    ''' Both versions are filled once by InitVersionInfo, guarded by m_blnVersionInit in
    ''' Init_Version and ShowVersion.
    ''' </summary>
    Private os_ver As System.Version
    Private env_ver As System.Version

    ''' ------------------------------------------------------------------
    ''' 生成済みexeのバージョン識別制御
    Private Const app_name As String = "Amazon Book/CD/Video Search"
    ''' <summary>
    ''' GetAppMainVersion returns this value, and AmazonSearch passes it to VersionCheck, so it must
    ''' match a Version Number in info.xml for that entry's message and flag to apply.
    ''' </summary>
    Private Const app_ver_main As String = "0.1d"
    Private Const app_ver_added As String = ""
    Private Const app_ver As String = app_ver_main
    Private Const m_caption As String = app_name & " v" & app_ver


    ''　各種設定処理
    '  デバッグモード
    Public Const dmode As Boolean = False

    Private m_blnVersionInit As Boolean = False


    Public Sub InitVersionInfo()
        os_ver = Environment.OSVersion.Version
        env_ver = Environment.Version
    End Sub

#Region "Public Sub"

    Public Sub Init_Version()
        gfrmMain.Text = m_caption

        If Not m_blnVersionInit Then
            InitVersionInfo()
            m_blnVersionInit = True
        End If


        ' Runs on every Init_Version call; the checkbox moves in SetReleaseVersion come out the
        ' same on a repeat call.
        SetReleaseVersion()

        ' With the setting disabled, all three pause-mode checkboxes are hidden and pause mode is
        ' forced on.
        If opt.blnEnablePauseModeSetting = False Then
            gfrmMain.chkPauseMode1.Visible = False
            gfrmMain.chkPauseMode2.Visible = False
            gfrmMain.chkPauseMode3.Visible = False
            opt.blnPausemode = True
        End If

    End Sub

    Public Sub ShowVersion()
        Dim strMsg As String = ""
        Dim delm As String = " "

        If Not m_blnVersionInit Then
            InitVersionInfo()
            m_blnVersionInit = True
        End If

        strMsg &= "OS" & delm & ": " & os_ver.ToString & vbCrLf
        strMsg &= ".NET" & delm & ": " & env_ver.ToString & vbCrLf
        strMsg &= "APL" & delm & ": " & app_ver & vbCrLf
        ' The default argument shows an error box and "(Not Available)" if the DLL call fails.
        strMsg &= "DLL" & delm & ": " & asHMAC.DllVersion & vbCrLf
        strMsg &= "AWS" & delm & ": " & opt.strAwsVersion & vbCrLf

        UsrMsg(strMsg)
    End Sub

#End Region

#Region "Library Function"
    Public Function GetAppMainVersion() As String
        Return app_ver_main
    End Function

    Public Function GetDllVersion() As String
        Dim strDllVersion As String

        ' False suppresses the error box during search start-up, and the returned string becomes
        ' the DllVersion lookup key in VersionCheck.
        strDllVersion = asHMAC.DllVersion(False)
        Return strDllVersion
    End Function

#End Region

End Module
