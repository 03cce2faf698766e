' Rebuilds the generated main-menu entries by running the column menu factory first and then the
' fold column colour factory.
Option Explicit On
Option Strict On

''' <summary>
''' 静的に定義済のメニュー項目を動的に作成する
''' </summary>
Module mMenuFactory
    Public Sub MenuFactory()
        FactoryColumnMenu()

        FactoryFoldColumnMenu()
    End Sub

End Module
