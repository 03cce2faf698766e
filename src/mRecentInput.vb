''' <summary>
''' Creates the global recent-input collection, loads it from the RecentInput profile section (so
''' pfri has to be set first), turns the loaded slots into lists, and then gives each registered
''' combo box the list named for it. Registration has to come after MakeDictionary, because the
''' lists are empty until then.
''' </summary>
Module mRecentInput

    Public Const g_MAX_RECENT_INPUT_COUNT As Integer = 10
    Public ric As clsRecentInputsCollection

    Public Sub Init_RecentInput()

        ' default
        ric = New clsRecentInputsCollection

        ' load
        pfri.Load(ric)

        ' after effect
        ric.MakeDictionary()

        ' regist ComboBox
        For Each oComboBoxInfo As clsComboBoxInfo In g_lstComboBoxInfo.getList()
            If oComboBoxInfo.cbo Is Nothing = True Then
                DebMsg("Init_RecentInput : oComboBoxInfo.cbo Is Nothing")
            Else
                ' Item returns Nothing for a name that the collection does not hold.
                oComboBoxInfo.cbo.RegistRecentInputs(ric.Item(oComboBoxInfo.strName))
            End If

        Next

    End Sub

End Module
