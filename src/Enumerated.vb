''' ------------------------------------------------------------------
''' <version>1.6.0</version>
''' <date> 8/ 7/2006 </date>
''' <history>
''' 1.6.0 : 新規。
''' </history>
''' ------------------------------------------------------------------

#Region "Enumerated Type Defined by Myself"

' カラムタイプ
Public Enum ColumnType
    ctChar
    ctNum
End Enum

''' <summary>
''' ebUnknown gives a third state, which a plain Boolean cannot hold.
''' </summary>
Public Enum EnumBoolean
    ebTrue
    ebFalse
    ebUnknown
End Enum

' カラム表示状態
Public Enum ColumnFoldStatus
    stNoFold = 0
    stFold1 = 1
    stFold2 = 2
End Enum

#End Region

#Region "Enumerated Type Defined by Amazon"

#End Region
