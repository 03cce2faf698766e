''' ------------------------------------------------------------------
''' <version>1.7.0m</version>
''' <date> 9/12/2006 </date>
''' <history></history>
''' ------------------------------------------------------------------
Module mVersionCheck

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' バージョンチェック
    ''' </summary>
    ''' <param name="strVersion">
    ''' </param>
    ''' <param name="strDllVersion">
    ''' </param>
    ''' <returns>
    ''' 0 : NG, 1 : 成功, 2 : info ファイル取得不可, 3 : バージョン情報なし
    ''' </returns>
    ''' ------------------------------------------------------------------
    Public Function VersionCheck(ByVal strVersion As String, ByVal strDllVersion As String) As Integer
        Dim oDB As clsVersionInfoDB
        Dim oVi As clsVersionInfo


        ' GetVersionInfoDB keeps a successful load, so only the first successful call downloads
        ' the file.
        oDB = GetVersionInfoDB()

        ' infoファイルにアクセスできない場合は戻る
        If oDB Is Nothing Then
            Return 2
        End If

        ' DllVersion の チェック
        oVi = oDB.GetDllVersionInfo(strDllVersion)

        If oVi Is Nothing Then
            ' dll情報が記録されていない場合
            '全体バージョンの判定にすすむ
        Else
            ' The DLL entry's message shows even when running stays allowed, and the app version
            ' is checked afterwards, so two messages can appear.
            oVi.ShowMessage()

            ' A non-runnable DLL entry returns 0 before the app version is consulted.
            If oVi.isExcutable = False Then
                Return 0
            End If
        End If


        ' バージョン情報のチェック
        oVi = oDB.GetVersionInfo(strVersion)

        ' A missing app entry gives 3, even when a DLL entry was found and allowed running.
        If oVi Is Nothing Then
            ' バージョン情報が存在しない場合
            Return 3
        End If

        oVi.ShowMessage()

        ' For example, with no DLL entry and an app entry whose Excutable is "1", the result is 1;
        ' with "0", it is 0 after the message.
        If oVi.isExcutable() Then
            Return 1
        End If

        Return 0

    End Function

End Module
