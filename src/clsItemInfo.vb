' Describes each item category by a name, an ItemType, a column set and a sub-list set. The
' abstract base exposes these only through read-only properties, and each concrete subclass fills
' the protected fields in its constructor. Book, CD and Video each pair their own column class
' with a matching sub-list class, while Any and Null supply only a column set.
Option Explicit On
Option Strict On
Imports System

Public MustInherit Class clsItemInfo

    'パラメータプロパティ
    Protected m_strName As String
    Protected m_enumItemType As ItemType
    Protected m_enumItemCode As ItemCode

    ''' <summary>
    ''' Set once per instance by the subclass constructor; each item object owns its own column set.
    ''' </summary>
    Protected m_oColumnInfo As clsColumnInfo

    Protected m_oSubListInfos As clsSubListInfos

    'パラメータプロパティの取得
    Public ReadOnly Property strName() As String
        Get
            Return m_strName
        End Get
    End Property

    Public ReadOnly Property enumItemType() As ItemType
        Get
            Return m_enumItemType
        End Get
    End Property

    '使用フィールドオブジェクト
    Public ReadOnly Property oColumnInfo() As clsColumnInfo
        Get
            Return m_oColumnInfo
        End Get
    End Property

    '使用サブリストオブジェクト
    Public ReadOnly Property oSubListInfos() As clsSubListInfos
        Get
            Return m_oSubListInfos
        End Get
    End Property

End Class

Public Class clsItemBook
    Inherits clsItemInfo

    Public Sub New()

        MyBase.m_strName = "Book"
        MyBase.m_enumItemType = ItemType.Book
        MyBase.m_oColumnInfo = New clsColumnInfoBook
        MyBase.m_oSubListInfos = New clsSubListInfosBook()

    End Sub

End Class

Public Class clsItemCD
    Inherits clsItemInfo

    Public Sub New()

        MyBase.m_strName = "CD"
        MyBase.m_enumItemType = ItemType.CD
        MyBase.m_oColumnInfo = New clsColumnInfoCD
        MyBase.m_oSubListInfos = New clsSubListInfosCD

    End Sub

End Class

Public Class clsItemVideo
    Inherits clsItemInfo

    Public Sub New()

        MyBase.m_strName = "Video"
        MyBase.m_enumItemType = ItemType.Video
        MyBase.m_oColumnInfo = New clsColumnInfoVideo
        MyBase.m_oSubListInfos = New clsSubListInfosVideo

    End Sub

End Class

Public Class clsItemAny
    Inherits clsItemInfo

    Public Sub New()

        MyBase.m_strName = "Any"
        MyBase.m_enumItemType = ItemType.Any
        ' No sub-list set is created here, so oSubListInfos returns Nothing for Any and callers
        ' must check for it before use.
        MyBase.m_oColumnInfo = New clsColumnInfoAny

    End Sub

End Class

Public Class clsItemNull
    Inherits clsItemInfo

    Public Sub New()

        MyBase.m_strName = "Null"
        MyBase.m_enumItemType = ItemType.Null
        ' Like Any, this type has no sub-list set; its column set is clsColumnInfoNull, which adds
        ' no columns.
        MyBase.m_oColumnInfo = New clsColumnInfoNull

    End Sub

End Class
