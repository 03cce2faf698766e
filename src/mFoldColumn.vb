Imports System.Windows.Forms

Module mFoldColumn

    ''' <summary>
    ''' strColor must be a Color property name, read by late binding. An unknown name or any error
    ''' returns Black.
    ''' </summary>
    Public Function GetColor(ByVal strColor As String) As System.Drawing.Color
        Dim c As New Color
        Dim strErrDesp As String
        On Error GoTo ErrHndl
        Return CallByName(c, strColor, CallType.Get)
ErrHndl:
        strErrDesp = Err.Description()
        mMessage.DebMsg("GetColor error : strColor=" + strColor + " - " + strErrDesp)
        Return Color.Black
    End Function

    ''' <summary>
    ''' The colours the Fold Column Color menu offers, by Color property name; Blue is the default.
    ''' </summary>
    Public Function GetColorArray() As String()
        Return New String() {"Black", "Blue", "Red", "Green", "Purple", "Maroon", "Navy", "Olive", "Teal", "Gray"}
    End Function

    Public Sub FoldColumn1()
        cview.FoldColumn(ColumnFoldStatus.stFold1)
    End Sub

    Public Sub FoldColumn2()
        cview.FoldColumn(ColumnFoldStatus.stFold2)
    End Sub


End Module
