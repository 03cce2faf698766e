''' ------------------------------------------------------------------
''' <version>1.7.0m</version>
''' <date> 8/ 3/2006 </date>
''' <history>
''' 1.3.3 : ＸＭＬ応答メッセージエラーのときは何もしない。
''' 1.3.3 : イベント契機で更新もれに備えて復旧機構を設ける。
''' 1.3.3 : ListView描画処理は ListView class で行う。
''' 1.3.7 : 同一pageのキャッシュは読まない。
''' 1.4.0 : コーディング規約に伴うリファクタリング。
''' 1.5.0 : 新しい方式の処理について、入念に調整。
''' 1.7.0m : Review機能追加に伴うリファクタリング。
''' </history>
''' ------------------------------------------------------------------

Module mSearchAmazon

    ' 2.0.0 マルチスレッド(多重検索)対応
    Private m_bw As New asWebWorker

    ''' -----------------------------------------------------------
    ''' <summary>
    ''' アマゾン検索
    ''' </summary>
    ''' <param name="view">
    ''' view.intViewIndex : 検索対象となる検索用リストビューのインデックス番号を指定する。
    ''' </param>
    ''' -----------------------------------------------------------
    ''' <version>1.7.0m</version>
    ''' <history>
    ''' 1.0.0 : 新規。
    ''' 1.3.0 : 検索中フラグを記録する変数を追加。
    ''' 1.3.3 : 検索進捗表示をここに移動する。
    ''' 1.3.7 : ステータス処理をここに移す。
    ''' 1.4.0 : 処理内容を変更。
    ''' 1.4.0 : 画面リセット処理の追加。
    ''' </history>
    Public Sub AmazonSearch(ByVal view As clsViewList, ByVal sp As clsSearchParamItem, ByVal cmdSearch As asSearchButton)
        Dim enumItemType As ItemType
        Dim rc As Integer
        Dim si As clsSearchInfo

        '*** dll version check ********************************************
        Dim strAppVersion As String = GetAppMainVersion()
        Dim strDllVersion As String = GetDllVersion()

        ' Only result 0 stops the search; an unreachable info file or an unlisted version lets it
        ' go on.
        rc = VersionCheck(strAppVersion, strDllVersion)

        Select Case rc
            Case 0 ' NG
                Exit Sub
            Case 1 ' 成功
                ' まだ考慮必要
            Case 2 ' info ファイル取得不可
                ' まだ考慮必要
            Case 3 ' バージョン情報なし
                ' 当面チェックをしないことにする。
            Case Else
                DebMsg("AmazonSearch : rc=" & rc & " unknown.")
        End Select

        '*** check whether InvalidSignature *******************************
        If gblnInvalidSignatureOccured Then
            ' Once an invalid signature has been flagged, every search attempt ends here after the
            ' confirmation.
            ConfirmInvalidSignature()
            Exit Sub
        End If
        '********************************************************************
        Dim blnResume As Boolean = False
        Dim blnResetDisplay As Boolean = False

        If view.si Is Nothing Then
            blnResume = False
        Else
            ' With no new parameters the existing item type is reused, so the type comparison
            ' below sees no change; new parameters bring their own item type.
            If sp Is Nothing Then
                enumItemType = view.si.enumItemType
            Else
                enumItemType = sp.enumItemType
            End If

            ' A changed item type starts a new search; the user is asked before clearing only if
            ' pages were already received.
            If view.si.enumItemType <> enumItemType Then
                If view.si.intReceivedPages > 0 Then
                    blnResetDisplay = True
                End If
            Else
                ' The same button toggles the search: a running search pauses, a paused one
                ' resumes, and a finished one restarts.
                Select Case view.si.enumStatus
                    Case SearchStatus.Done
                        blnResume = False
                        If view.si.intReceivedPages > 0 Then
                            blnResetDisplay = True
                        End If
                    Case SearchStatus.inSearch
                        view.si.Pause()
                        Exit Sub
                    Case SearchStatus.atPause
                        blnResume = True
                End Select
            End If
        End If

        ' Resuming reuses the existing search info, so the pages already received are kept.
        If blnResume Then
            si = view.si
        Else
            If blnResetDisplay Then
                If Not ConfirmYesNo( _
                    "List " & (view.intViewIndex + 1) & _
                    " をクリアしますか?", MessageBoxIcon.None) _
                Then
                    Exit Sub
                End If
            End If
            ' 結果をリセットする
            si = New clsSearchInfo(view, sp, cmdSearch)
        End If

        ' All jobs share one worker, so the job is started and queued first, and the worker is
        ' launched only when idle. A resumed job queued before Start would still read atPause and
        ' could be dropped by a busy worker.
        si.Start()
        m_bw.AddSearchJob(si)

        If Not m_bw.IsBusy Then
            m_bw.RunWorkerAsync()
        End If

    End Sub

    Public Sub AmazonReviewSearch(ByVal oItem As clsItem)
        Dim sp As clsSearchParamReview
        DebPri("AmazonReviewSearch : ** Start **")

        Dim rcv As clsReviews
        If oItem Is Nothing Then
            DebMsg("AmazonReviewSearch : oItem Is Nothing")
            Exit Sub
        End If

        rcv = oItem.oReviews

        If rcv Is Nothing Then
            DebMsg("AmazonReviewSearch : oReviews Is Nothing")
            Exit Sub
        End If


        ' A finished review search is not rerun, and a running one is paused rather than
        ' restarted.
        Select Case rcv.enumStatus
            Case SearchStatus.Done
                DebMsg("AmazonReviewSearch : oReviews.enumStatus is Done")

                Exit Sub
            Case SearchStatus.inSearch
                rcv.Pause()
                Exit Sub
            Case SearchStatus.atPause
                ' A paused review search gets a fresh request, built from the item's locale and
                ' ASIN, before it restarts.
                sp = New clsSearchParamReview _
                            (oItem.oLocale, oItem.GetValue("ASIN"))
                rcv.oAwsReviewRequest = New clsAwsRequestReview(sp)
        End Select

        rcv.Start()
        m_bw.AddSearchJob(rcv)

        If Not m_bw.IsBusy Then
            m_bw.RunWorkerAsync()
        End If


    End Sub

End Module
