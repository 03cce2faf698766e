''' <summary>
''' Builds and tracks the column layouts of item lists. clsColumnDictionary holds one template per
''' column name, and the mColumnFactory module hands out fresh copies of those templates, including
''' a book-specific Binding and a JP-book variant whose width follows an option flag. clsColumnInfo
''' and its subclasses add a fixed set of columns in their constructors and mark some as modifiable,
''' which starts them hidden. The constructors then call Reconstruct to number the visible columns.
''' ChangeVisible toggles a modifiable column, renumbers, and raises Changed with the column's
''' position among visible columns, while GetList hands out the set, swapping two columns for
''' JP-book variants on request.
''' </summary>
Public Class ColumnChangedEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Count of visible columns walked before the changed column in ChangeVisible, which is its
    ''' position among visible columns at the time of the change.
    ''' </summary>
    Public intIndex As Integer
    ''' <summary>
    ''' The column whose visibility changed, already holding its new blnVisible value.
    ''' </summary>
    Public oColumn As clsColumn

    Public Sub New(intIndex As Integer, oColumn As clsColumn)
        Me.intIndex = intIndex
        Me.oColumn = oColumn
    End Sub
End Class

''' <summary>
''' One list column: a name used as its key, header text, width, alignment, value type and
''' visibility, plus three indexes that Reconstruct in clsColumnInfo fills in.
''' </summary>
Public Class clsColumn
    ''' <summary>
    ''' Name the column is looked up by; BookBindingColumnFactory sets it to "Binding" even though
    ''' that template is stored under BookBinding.
    ''' </summary>
    Public strName As String
    Public strText As String
    Public enumColumnType As ColumnType
    ''' <summary>
    ''' Width given at construction, read through intWidth so a subclass can report a different
    ''' width.
    ''' </summary>
    Protected m_intWidth As Integer
    Public intWidth_sv As Integer
    Public intAlignment As System.Windows.Forms.HorizontalAlignment
    Public blnVisible As Boolean
    ''' <summary>
    ''' Position among visible columns for a visible column; Reconstruct sets it to 0 for hidden
    ''' ones, so 0 alone does not tell the first visible column from a hidden one.
    ''' </summary>
    Public intIndex As Integer = 0
    ''' <summary>
    ''' For a hidden column, the index of the nearest visible column walked before it, or 0 if there
    ''' is none; for a visible column, its own index.
    ''' </summary>
    Public intPrevVisibleIndex As Integer = 0
    ''' <summary>
    ''' For a hidden column, the index of the next visible column walked after it, or 0 when none
    ''' follows; for a visible column, its own index.
    ''' </summary>
    Public intNextVisibleIndex As Integer = 0

    Public Sub New(strName As String, strText As String, intWidth As Integer, intAlignment As System.Windows.Forms.HorizontalAlignment, enumColumnType As ColumnType, blnVisible As Boolean)
        Me.strName = strName
        Me.strText = strText
        m_intWidth = intWidth
        Me.intAlignment = intAlignment
        Me.enumColumnType = enumColumnType
        Me.blnVisible = blnVisible
    End Sub

    ''' <summary>
    ''' Overridable so clsColumn_JpBookNew can report 0 while its option is off; the factory methods
    ''' copy width through this property, not through m_intWidth.
    ''' </summary>
    Public Overridable ReadOnly Property intWidth As Integer
        Get
            Return m_intWidth
        End Get
    End Property
End Class

''' <summary>
''' Column variant used for the JP-book New price and New count columns; its width collapses to 0
''' while opt.blnShowJpBookNew is False.
''' </summary>
Public Class clsColumn_JpBookNew
    Inherits clsColumn

    Public Sub New(strName As String, strText As String, intWidth As Integer, intAlignment As System.Windows.Forms.HorizontalAlignment, enumColumnType As ColumnType, blnVisible As Boolean)
        MyBase.New(strName, strText, intWidth, intAlignment, enumColumnType, blnVisible)
    End Sub

    Public Overrides ReadOnly Property intWidth As Integer
        Get
            ' The flag is read on every access, so switching it changes the reported width of
            ' existing columns without rebuilding them.
            If opt.blnShowJpBookNew Then
                Return m_intWidth
            Else
                Return 0
            End If
        End Get
    End Property
End Class

''' <summary>
''' Holds one template column per known name, filled once in the constructor; callers get copies, so
''' they can change visibility and indexes without touching the templates.
''' </summary>
Public Class clsColumnDictionary
    Private m_dicColumnTable As Dictionary(Of String, clsColumn)

    Public Sub New()
        m_dicColumnTable = New Dictionary(Of String, clsColumn)
        Init_Dictionary()
    End Sub

    ''' <summary>
    ''' Each name may appear only once. Several entries share header text (Binding and BookBinding,
    ''' the three "#" columns) but differ in key, width or alignment. Count, Data, IndexNum and
    ''' SerialNum have width 0.
    ''' </summary>
    Private Sub Init_Dictionary()
        CFact("SimilarProduct", "Similar Product", 66, HorizontalAlignment.Center, ColumnType.ctNum)
        CFact("Actor", "Actor", 112, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("Artist", "Artist", 146, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("ASIN", "ASIN", 91, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("Author", "Author", 146, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("Binding", "Binding", 64, HorizontalAlignment.Center, ColumnType.ctChar)
        ' Same header as Binding but left aligned; the module's ColumnFactory hands it out under
        ' the name Binding for book items.
        CFact("BookBinding", "Binding", 64, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("Count", "", 0, HorizontalAlignment.Right, ColumnType.ctNum)
        CFact("ReviewCount", "Cnt", 42, HorizontalAlignment.Center, ColumnType.ctNum)
        CFact("CustomerId", "CustomerID", 118, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("NameOrCustomerId", "Name[CustomerID]", 118, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("CustomerReview", "Review", 52, HorizontalAlignment.Center, ColumnType.ctChar)
        CFact("Data", "", 0, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("Date", "Date", 76, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("PublicationDate", "Publication Date", 84, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("ReleaseDate", "Release Date", 76, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("ReviewDate", "Review Date", 76, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("ReviewDateOn1stColumn", "Review", 88, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("Director", "Director", 112, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("NumberOfDiscs", "Disc", 50, HorizontalAlignment.Center, ColumnType.ctNum)
        CFact("DiscNumber", "Disc", 41, HorizontalAlignment.Left, ColumnType.ctNum)
        CFact("EditorialReview", "Editorial Review", 41, HorizontalAlignment.Center, ColumnType.ctNum)
        CFact("Format", "Format", 132, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("HelpfulVotes", "Helpful Votes", 64, HorizontalAlignment.Center, ColumnType.ctNum)
        CFact("TotalVotes", "Total Votes", 56, HorizontalAlignment.Center, ColumnType.ctNum)
        CFact("HelpfulPerTotalVotes", "H/T (Helpful Votes / Total Votes", 49, HorizontalAlignment.Right, ColumnType.ctNum)
        CFact("ImageSet", "IS (Image Set", 39, HorizontalAlignment.Center, ColumnType.ctNum)
        CFact("ItemNum", "No.", 42, HorizontalAlignment.Left, ColumnType.ctNum)
        CFact("Label", "Label", 146, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("Listmania", "Listmania", 66, HorizontalAlignment.Center, ColumnType.ctNum)
        CFact("ListPrice", "List Price", 64, HorizontalAlignment.Right, ColumnType.ctNum)
        CFact("Manufacturer", "Manufacturer", 112, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("Model", "Model", 112, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("Num", "Num", 0, HorizontalAlignment.Right, ColumnType.ctNum)
        CFact("NumberOfPages", "Page", 45, HorizontalAlignment.Right, ColumnType.ctNum)
        CFact("OS", "OS", 39, HorizontalAlignment.Center, ColumnType.ctChar)
        CFact("Platform", "Platform", 49, HorizontalAlignment.Center, ColumnType.ctChar)
        CFact("Price", "Amazon", 57, HorizontalAlignment.Right, ColumnType.ctNum)
        CFact("LowestNewPrice", "New ", 57, HorizontalAlignment.Right, ColumnType.ctNum)
        CFact("LowestNewPrice_JPBook", "New ", 57, HorizontalAlignment.Right, ColumnType.ctNum)   ' 和書の価格タイプ(LowestNew)
        CFact("LowestUsedPrice", "Used ", 57, HorizontalAlignment.Right, ColumnType.ctNum)
        CFact("Publisher", "Publisher", 146, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("Rating", "Rating", 50, HorizontalAlignment.Center, ColumnType.ctNum)
        CFact("RegionCode", "Region", 50, HorizontalAlignment.Center, ColumnType.ctNum)
        CFact("RunningTime", "Time", 56, HorizontalAlignment.Right, ColumnType.ctNum)
        CFact("SalesRank", "Rank", 50, HorizontalAlignment.Right, ColumnType.ctNum)
        CFact("SampleMusic", "#", 22, HorizontalAlignment.Center, ColumnType.ctChar)
        CFact("LookInside", "#", 22, HorizontalAlignment.Center, ColumnType.ctChar)
        CFact("YahooSearchResult", "#", 22, HorizontalAlignment.Center, ColumnType.ctChar)
        CFact("IndexNum", "", 0, HorizontalAlignment.Center, ColumnType.ctNum)
        CFact("SerialNum", "", 0, HorizontalAlignment.Center, ColumnType.ctNum)
        CFact("Summary", "Summary", 196, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("Title", "Title", 178, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("TotalNew", "TN (Total New)", 43, HorizontalAlignment.Center, ColumnType.ctNum)
        CFact("TotalUsed", "TU (Total Used)", 43, HorizontalAlignment.Center, ColumnType.ctNum)
        CFact("Track", "Track", 44, HorizontalAlignment.Center, ColumnType.ctNum)
        CFact("TrackName", "Track", 391, HorizontalAlignment.Left, ColumnType.ctChar)
        CFact("TrackNumber", "No.", 31, HorizontalAlignment.Right, ColumnType.ctNum)
    End Sub

    ''' <summary>
    ''' Every template is created visible; visibility only changes on copies, for example in
    ''' AddColumn for modifiable columns.
    ''' </summary>
    Private Sub CFact(strColumnName As String, strDisplayText As String, intWidth As Integer, intAlignment As System.Windows.Forms.HorizontalAlignment, enumColumnType As ColumnType)
        Const cblnVisible As Boolean = True
        Dim oColumn As clsColumn = New clsColumn(strColumnName, strDisplayText, intWidth, intAlignment, enumColumnType, cblnVisible)
        If oColumn.blnVisible = False Then
            DebMsg(Me, "CFact : strColumnName=" & strColumnName & ", blnVisible=False")
        End If
        ' Dictionary.Add throws on a name that is already present.
        m_dicColumnTable.Add(strColumnName, oColumn)
    End Sub

    ''' <summary>
    ''' Returns a new clsColumn copied from the template, or Nothing after logging when the name is
    ''' unknown; the copy's three indexes start at 0.
    ''' </summary>
    Public Function ColumnFactory(strColumnName As String) As clsColumn
        Dim oColumn As clsColumn

        If m_dicColumnTable.ContainsKey(strColumnName) = False Then
            DebMsg(Me, "ColumnFactory : strColumnName=" & strColumnName & " not found.")
            Return Nothing
        End If

        oColumn = m_dicColumnTable.Item(strColumnName)

        ' A new object is built on each call, so setting blnVisible on the result leaves the
        ' template unchanged.
        Return New clsColumn(oColumn.strName, oColumn.strText, oColumn.intWidth, oColumn.intAlignment, oColumn.enumColumnType, oColumn.blnVisible)
    End Function

    ''' <summary>
    ''' Builds the book Binding column from BookBinding's text, width and left alignment, with
    ''' strName set to "Binding" to match the key AddColumn stores it under.
    ''' </summary>
    Public Function BookBindingColumnFactory() As clsColumn
        Dim oColumn As clsColumn
        Dim strColumnName As String

        strColumnName = "BookBinding"
        If m_dicColumnTable.ContainsKey(strColumnName) = False Then
            DebMsg(Me, "BookBindingColumnFactory : strColumnName=" & strColumnName & " not found.")
            Return Nothing
        End If

        oColumn = m_dicColumnTable.Item(strColumnName)

        Return New clsColumn("Binding", oColumn.strText, oColumn.intWidth, oColumn.intAlignment, oColumn.enumColumnType, oColumn.blnVisible)
    End Function

    ''' <summary>
    ''' Like ColumnFactory, but returns a clsColumn_JpBookNew, so the copy's width follows
    ''' opt.blnShowJpBookNew each time it is read.
    ''' </summary>
    Public Function JpBookNewColumnFactory(strColumnName As String) As clsColumn_JpBookNew
        Dim oColumn As clsColumn

        If m_dicColumnTable.ContainsKey(strColumnName) = False Then
            DebMsg(Me, "JpBookNewColumnFactory : strColumnName=" & strColumnName & " not found.")
            Return Nothing
        End If

        oColumn = m_dicColumnTable.Item(strColumnName)

        ' oColumn is a plain template, so the full width is stored; only the new object's own
        ' intWidth applies the flag.
        Return New clsColumn_JpBookNew(oColumn.strName, oColumn.strText, oColumn.intWidth, oColumn.intAlignment, oColumn.enumColumnType, oColumn.blnVisible)
    End Function
End Class

Module mColumnFactory
    ''' <summary>
    ''' A single column dictionary shared by every caller of this module.
    ''' </summary>
    Private m_columndic As clsColumnDictionary = New clsColumnDictionary

    ''' <summary>
    ''' Chooses the template by name and item type. "Binding" with ItemType.Book yields the
    ''' BookBinding template renamed to Binding; any other pair looks the name up directly. For
    ''' example, ("Binding", Book) gives width 64 Left, and ("Binding", Any) gives width 64 Center.
    ''' </summary>
    Public Function ColumnFactory(strColumnName As String, Optional enumItemType As ItemType = ItemType.Any) As clsColumn
        If strColumnName = "Binding" And enumItemType = ItemType.Book Then
            Return m_columndic.BookBindingColumnFactory
        Else
            Return m_columndic.ColumnFactory(strColumnName)
        End If
    End Function

    ''' <summary>
    ''' Declared as clsColumn, but the object is a clsColumn_JpBookNew, so its width still follows
    ''' the option flag; returns Nothing for unknown names.
    ''' </summary>
    Public Function JpBookNewColumnFactory(strColumnName As String) As clsColumn
        Return m_columndic.JpBookNewColumnFactory(strColumnName)
    End Function
End Module

''' <summary>
''' Column set of one list view. Subclass constructors call AddColumn and then Reconstruct;
''' ChangeVisible later toggles modifiable columns and raises Changed with the column and its
''' position.
''' </summary>
Public Class clsColumnInfo
    Public Event Changed(sender As Object, e As ColumnChangedEventArgs)
    ''' <summary>
    ''' Columns of this set keyed by name; Reconstruct, ChangeVisible and GetNextVisibleColumnIndex
    ''' all walk this dictionary with For Each.
    ''' </summary>
    Private m_dicColumn As Dictionary(Of String, clsColumn)
    ''' <summary>
    ''' Fold fields hold names of columns in this set; subclasses assign them and this class only
    ''' stores them.
    ''' </summary>
    Public strFoldStartColumn As String
    Public strFoldEndColumn1 As String
    Public strFoldEndColumn2 As String

    ''' <summary>
    ''' Names of the columns whose visibility ChangeVisible may change, in the order they were
    ''' added; GetCommaSeparatedVisibleList follows this order.
    ''' </summary>
    Protected m_lstModifiableColumns As List(Of String)

    Public Sub New()
        m_dicColumn = New Dictionary(Of String, clsColumn)
        m_lstModifiableColumns = New List(Of String)
    End Sub

    ''' <summary>
    ''' Adds a fresh copy of the named template; enumItemType only matters for "Binding". Unknown
    ''' names are logged and skipped, so the set simply lacks that column. Adding the same name
    ''' twice throws from Dictionary.Add, and indexes stay unset until Reconstruct runs.
    ''' </summary>
    Protected Sub AddColumn(strColumnName As String, Optional blnModifiable As Boolean = False, Optional enumItemType As ItemType = ItemType.Any)
        Dim oColumn As clsColumn = mColumnFactory.ColumnFactory(strColumnName, enumItemType)

        If oColumn Is Nothing Then
            DebMsg(Me, "AddColumn : Column " & strColumnName & " is nothing.")
            Exit Sub
        End If

        m_dicColumn.Add(strColumnName, oColumn)

        ' Modifiable columns start hidden even though their templates are visible, so they appear
        ' only after ChangeVisible(name, True).
        If blnModifiable Then
            m_lstModifiableColumns.Add(strColumnName)
            oColumn.blnVisible = False              ' デフォルトは不可視
        End If
    End Sub

    ''' <summary>
    ''' Returns -1 for an unknown or non-modifiable name and 0 otherwise. A column that already has
    ''' the requested visibility returns 0 with no renumbering and no event.
    ''' </summary>
    Public Function ChangeVisible(strColumnName As String, blnVisible As Boolean) As Integer
        Dim oColumn As clsColumn
        Dim intProvisionalTargetIndex As Integer
        Dim blnFound As Boolean
        Dim kvp As KeyValuePair(Of String, clsColumn)

        If m_dicColumn.ContainsKey(strColumnName) = False Then
            DebMsg(Me, "ChangeVisible : Column " & strColumnName & " Not Found.")
            Return -1
        End If

        If m_lstModifiableColumns.IndexOf(strColumnName) < 0 Then
            DebMsg(Me, "ChangeVisible : Column " & strColumnName & " is not modifiable.")
            Return -1
        End If

        oColumn = Nothing
        ' Counts visible columns walked before the target, which is the target's position once
        ' shown or the position it held before being hidden.
        intProvisionalTargetIndex = 0
        blnFound = False

        For Each kvp In m_dicColumn
            oColumn = kvp.Value
            If oColumn.strName = strColumnName Then
                ' Nothing to change: returns before Reconstruct and before Changed, so Changed
                ' fires only on a real change.
                If oColumn.blnVisible = blnVisible Then
                    Return 0
                End If
                blnFound = True
                Exit For
            Else
                ' If the five fixed book columns ItemNum through PublicationDate are walked before
                ' a hidden Binding, the count reaches 5 and Changed reports index 5.
                If oColumn.blnVisible Then
                    intProvisionalTargetIndex += 1
                End If
            End If
        Next

        If blnFound = False Then
            DebMsg(Me, "ChangeVisible : strColumnName=" & strColumnName & " not found.")
            Return -1
        End If

        ' The column object is the one held in m_dicColumn, so anything else holding it, such as a
        ' dictionary returned by GetList, sees the new value.
        oColumn.blnVisible = blnVisible

        ' Renumbering runs before the event, so handlers read updated intIndex and neighbour
        ' indexes.
        Reconstruct()

        RaiseEvent Changed(Me, New ColumnChangedEventArgs(intProvisionalTargetIndex, oColumn))
        Return 0
    End Function

    ''' <summary>
    ''' Only country "JP" with ItemCode.Book builds a new dictionary. It reuses the existing column
    ''' objects except LowestNewPrice and TotalNew, which become clsColumn_JpBookNew copies. Any
    ''' other pair returns m_dicColumn itself, so a caller's changes reach this instance.
    ''' </summary>
    Public Function GetList(Optional strCounryCode As String = "Any", Optional enumItemCode As ItemCode = ItemCode.Any) As Dictionary(Of String, clsColumn)
        Dim intJPBook As Integer

        If strCounryCode = "JP" And enumItemCode = ItemCode.Book Then
            intJPBook = 1
        Else
            intJPBook = 0
        End If

        If intJPBook = 0 Then
            Return m_dicColumn
        Else
            Dim dicJPBook As Dictionary(Of String, clsColumn) = New Dictionary(Of String, clsColumn)
            Dim kvp As KeyValuePair(Of String, clsColumn)
            For Each kvp In m_dicColumn
                Dim oColumn As clsColumn = kvp.Value
                Select Case oColumn.strName
                    ' The replacements are built from the module's templates, not from these
                    ' entries, so they carry the template's visibility and indexes of 0 rather
                    ' than the values Reconstruct set here.
                    Case "LowestNewPrice", "TotalNew"
                        oColumn = mColumnFactory.JpBookNewColumnFactory(oColumn.strName)
                End Select
                ' Keys are kept as in m_dicColumn, so lookups by name work the same on the
                ' returned dictionary.
                dicJPBook.Add(kvp.Key, oColumn)
            Next
            Return dicJPBook
        End If
    End Function

    ''' <summary>
    ''' Numbers visible columns 0, 1, 2 in For Each order and links each hidden column to its
    ''' visible neighbours. For example, A visible, B hidden, C visible, D hidden gives A 0/0/0, B
    ''' index 0 prev 0 next 1, and C 1/1/1. D gets index 0, prev 1 and next 0, since no visible
    ''' column follows it.
    ''' </summary>
    Public Sub Reconstruct()
        Dim intIndex As Integer
        Dim intPrevVisibleIndex As Integer
        Dim kvp As KeyValuePair(Of String, clsColumn)
        Dim oColumn As clsColumn

        intIndex = 0
        intPrevVisibleIndex = 0

        For Each kvp In m_dicColumn
            oColumn = kvp.Value
            If oColumn.blnVisible Then
                oColumn.intIndex = intIndex
                oColumn.intPrevVisibleIndex = intIndex
                oColumn.intNextVisibleIndex = intIndex
                intPrevVisibleIndex = intIndex

                intIndex += 1
            Else
                ' A hidden column points back at the last visible index (0 when it leads the list)
                ' and forward to the index the next visible column will get.
                oColumn.intIndex = 0
                oColumn.intPrevVisibleIndex = intPrevVisibleIndex
                ' intIndex here equals the number of visible columns walked so far, which is the
                ' index the next visible column receives.
                oColumn.intNextVisibleIndex = GetNextVisibleColumnIndex(intIndex)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the first visible index not below intBaseIndex, or 0 when there is none.
    ''' </summary>
    Private Function GetNextVisibleColumnIndex(intBaseIndex As Integer) As Integer
        Dim kvp As KeyValuePair(Of String, clsColumn)
        Dim intIndex As Integer
        Dim oColumn As clsColumn

        intIndex = 0

        ' Recounts visible positions from the start on each call and returns the first position
        ' that reaches intBaseIndex.
        For Each kvp In m_dicColumn
            oColumn = kvp.Value
            If oColumn.blnVisible Then
                If intIndex >= intBaseIndex Then
                    Return intIndex
                End If

                intIndex += 1
            End If
        Next

        DebMsg(Me, "GetNextVisibleColumnIndex : next-index not found.")
        Return 0
    End Function

    ''' <summary>
    ''' Joins the names of visible modifiable columns in list order with commas and no spaces. A
    ''' book set with Binding and Format shown gives "Binding,Format", and an empty string when none
    ''' are shown.
    ''' </summary>
    Public Function GetCommaSeparatedVisibleList() As String
        Dim strResult As String
        Dim oColumn As clsColumn
        Dim strColumnList As List(Of String)
        Dim strColumn As String

        strResult = ""

        strColumnList = m_lstModifiableColumns
        For Each strColumn In strColumnList
            If strColumn = "YahooSearchResult" Then
                Continue For
            End If
            If m_dicColumn.ContainsKey(strColumn) = False Then
                DebMsg(Me, "GetCommaSeparatedVisibleList : strColumn=" & strColumn & " not found.")
                Continue For
            End If
            oColumn = m_dicColumn.Item(strColumn)
            If oColumn.blnVisible Then
                ' A comma goes only between names, so the result never starts or ends with one.
                If Len(strResult) > 0 Then
                    strResult = strResult & ","
                End If
                strResult = strResult & strColumn
            End If
        Next

        Return strResult
    End Function

    ''' <summary>
    ''' With no exclusion, the internal list itself is returned, so a caller changing it changes
    ''' which columns are modifiable. With a name, a new filtered list is returned; excluding
    ''' "Format" from the book set gives Binding, NumberOfPages.
    ''' </summary>
    Public Function GetModifiableColumnList(Optional strExcludeColumn As String = "") As List(Of String)
        Dim strArray As List(Of String)
        Dim strColumn As String

        If Len(strExcludeColumn) <= 0 Then
            Return m_lstModifiableColumns
        Else
            strArray = New List(Of String)
            For Each strColumn In m_lstModifiableColumns
                If strColumn <> strExcludeColumn Then
                    strArray.Add(strColumn)
                End If
            Next
            Return strArray
        End If
    End Function
End Class

''' <summary>
''' Book column set; Binding, NumberOfPages and Format are modifiable and start hidden.
''' </summary>
Public Class clsColumnInfoBook
    Inherits clsColumnInfo

    Public Sub New()
        AddColumn("ItemNum")
        AddColumn("Title")
        AddColumn("Author")
        AddColumn("Publisher")
        AddColumn("PublicationDate")
        ' ItemType.Book selects the left-aligned BookBinding template, stored under the key
        ' Binding.
        AddColumn("Binding", True, ItemType.Book)
        AddColumn("NumberOfPages", True)
        AddColumn("Format", True)
        AddColumn("ListPrice")
        AddColumn("Price")
        AddColumn("LowestNewPrice")
        AddColumn("TotalNew")
        AddColumn("LowestUsedPrice")
        AddColumn("TotalUsed")
        AddColumn("CustomerReview")
        AddColumn("SimilarProduct")
        AddColumn("SalesRank")
        AddColumn("ASIN")

        strFoldStartColumn = "Publisher"
        strFoldEndColumn1 = "Format"
        strFoldEndColumn2 = "TotalUsed"

        ' Runs last, so every column added above gets its indexes in one pass.
        Reconstruct()
    End Sub
End Class

''' <summary>
''' CD column set; the five columns from Binding to Format are modifiable and start hidden, and
''' Binding uses the centered generic template.
''' </summary>
Public Class clsColumnInfoCD
    Inherits clsColumnInfo

    Public Sub New()
        AddColumn("ItemNum")
        AddColumn("Title")
        AddColumn("Artist")
        AddColumn("Label")
        AddColumn("ReleaseDate")
        AddColumn("Binding", True)
        AddColumn("NumberOfDiscs", True)
        AddColumn("Track", True)
        AddColumn("RunningTime", True)
        AddColumn("Format", True)
        AddColumn("ListPrice")
        AddColumn("Price")
        AddColumn("LowestNewPrice")
        AddColumn("TotalNew")
        AddColumn("LowestUsedPrice")
        AddColumn("TotalUsed")
        AddColumn("CustomerReview")
        AddColumn("SimilarProduct")
        AddColumn("SalesRank")
        AddColumn("ASIN")

        strFoldStartColumn = "Label"
        strFoldEndColumn1 = "Format"
        strFoldEndColumn2 = "TotalUsed"

        Reconstruct()
    End Sub
End Class

''' <summary>
''' Video column set; Binding, NumberOfDiscs, RunningTime, RegionCode and Format are modifiable and
''' start hidden.
''' </summary>
Public Class clsColumnInfoVideo
    Inherits clsColumnInfo

    Public Sub New()
        AddColumn("ItemNum")
        AddColumn("Title")
        AddColumn("Director")
        AddColumn("Actor")
        AddColumn("Publisher")
        AddColumn("ReleaseDate")
        AddColumn("Binding", True)
        AddColumn("NumberOfDiscs", True)
        AddColumn("RunningTime", True)
        AddColumn("RegionCode", True)
        AddColumn("Format", True)
        AddColumn("ListPrice")
        AddColumn("Price")
        AddColumn("LowestNewPrice")
        AddColumn("TotalNew")
        AddColumn("LowestUsedPrice")
        AddColumn("TotalUsed")
        AddColumn("CustomerReview")
        AddColumn("SimilarProduct")
        AddColumn("SalesRank")
        AddColumn("ASIN")

        strFoldStartColumn = "Publisher"
        strFoldEndColumn1 = "Format"
        strFoldEndColumn2 = "TotalUsed"

        Reconstruct()
    End Sub
End Class

''' <summary>
''' Minimal set holding only the item number; nothing is modifiable, so ChangeVisible returns -1 for
''' every name.
''' </summary>
Public Class clsColumnInfoAny
    Inherits clsColumnInfo

    Public Sub New()
        AddColumn("ItemNum")

        Reconstruct()
    End Sub
End Class

''' <summary>
''' Review list columns; none is modifiable and no fold names are assigned, so the fold fields stay
''' Nothing.
''' </summary>
Public Class clsColumnInfoReviewList
    Inherits clsColumnInfo

    Public Sub New()
        AddColumn("ReviewDateOn1stColumn")
        AddColumn("Rating")
        AddColumn("Summary")
        AddColumn("HelpfulVotes")
        AddColumn("TotalVotes")
        AddColumn("HelpfulPerTotalVotes")
        AddColumn("NameOrCustomerId")
        AddColumn("ReviewCount")

        Reconstruct()
    End Sub
End Class
