Option Strict On
Option Explicit On 
Imports System.Windows.Forms

''' <summary>
''' コマンド機構の基底クラス
''' </summary>
''' <remarks></remarks>
Public MustInherit Class clsCommand
    ''' <summary>
    ''' コマンド実行
    ''' </summary>
    ''' <param name="strName"> パラメータ </param>
    ''' <remarks></remarks>
    Public Overridable Sub excute(ByVal strName As String)
        ' Inside this class MyBase is Object, and its ToString returns the runtime type name. The
        ' log therefore names the derived command class.
        DebMsg(MyBase.ToString(), "excute : 継承クラスで未実装。")
    End Sub
    ''' <summary>
    ''' コマンド実行
    ''' </summary>
    ''' <param name="strName"> パラメータ </param>
    ''' <param name="oMenuItem"> メニュー </param>
    ''' <remarks></remarks>
    Public Overridable Sub excute(ByVal strName As String, ByVal oMenuItem As ToolStripMenuItem)
        DebMsg(MyBase.ToString(), "excute : 継承クラスで未実装。(oMenuItem 版)")
    End Sub
End Class
''' <summary>
''' 関数を実行するコマンドクラス
''' </summary>
''' <remarks></remarks>
Public Class clsCmdExecFunc
    Inherits clsCommand
    Public Delegate Sub ExecFunc() ' デリゲートを定義する
    Private m_dlg As ExecFunc
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dlg">実行する関数</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal dlg As ExecFunc)
        m_dlg = dlg
    End Sub
    ''' <summary>
    ''' コマンド実行
    ''' </summary>
    ''' <param name="strName"> パラメータ </param>
    ''' <remarks></remarks>
    Public Overrides Sub excute(ByVal strName As String)
        ' The constructor does not check dlg, so a Nothing delegate throws NullReferenceException
        ' here.
        m_dlg()
    End Sub
    ''' <summary>
    ''' コマンド実行
    ''' </summary>
    ''' <param name="strName"> パラメータ </param>
    ''' <param name="oMenuItem"> メニュー </param>
    ''' <remarks></remarks>
    Public Overrides Sub excute(ByVal strName As String, ByVal oMenuItem As ToolStripMenuItem)
        ' The menu-item overload forwards here, so this command works through either call path and
        ' ignores the menu item.
        excute(strName)
    End Sub
End Class
''' <summary>
''' 関数を実行するコマンドクラス
''' </summary>
''' <remarks>Boolean の前提 なし</remarks>
Public Class clsCmdExecFunc(Of T)
    Inherits clsCommand
    Public Delegate Sub ExecFunc(ByVal param As T) ' デリゲートを定義する
    Private m_dlg As ExecFunc  ' デリゲートを宣言する
    Private m_param As T
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dlg">実行する関数</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal dlg As ExecFunc, ByVal param As T)
        m_dlg = dlg
        m_param = param
    End Sub
    ''' <summary>
    ''' コマンド実行
    ''' </summary>
    ''' <param name="strName"> パラメータ </param>
    ''' <remarks></remarks>
    Public Overrides Sub excute(ByVal strName As String)
        ' Only the one-argument overload is overridden here, so a call through the menu-item
        ' overload reaches the base and only logs. The argument is fixed at construction and
        ' strName is ignored.
        m_dlg(m_param)
    End Sub
End Class
''' <summary>
''' 関数を実行するコマンドクラス
''' </summary>
''' <remarks>Boolean の前提 なし</remarks>
Public Class clsCmdExecFunc(Of T1, T2)
    Inherits clsCommand
    Public Delegate Sub ExecFunc(ByVal param1 As T1, ByVal param2 As T2) ' デリゲートを定義する
    Private m_dlg As ExecFunc  ' デリゲートを宣言する
    Private m_param1 As T1
    Private m_param2 As T2
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dlg">実行する関数</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal dlg As ExecFunc, ByVal param1 As T1, ByVal param2 As T2)
        m_dlg = dlg
        m_param1 = param1
        m_param2 = param2
    End Sub
    ''' <summary>
    ''' コマンド実行
    ''' </summary>
    ''' <param name="strName"> パラメータ </param>
    ''' <remarks></remarks>
    Public Overrides Sub excute(ByVal strName As String)
        ' The arguments are fixed at construction and strName is ignored. Only the one-argument
        ' overload is overridden.
        m_dlg(m_param1, m_param2)
    End Sub
End Class
''' <summary>
''' 関数を実行するコマンドクラス
''' </summary>
''' <remarks>Boolean の前提 なし</remarks>
Public Class clsCmdExecFunc(Of T1, T2, T3)
    Inherits clsCommand
    Public Delegate Sub ExecFunc(ByVal param1 As T1, ByVal param2 As T2, ByVal param3 As T3) ' デリゲートを定義する
    Private m_dlg As ExecFunc  ' デリゲートを宣言する
    Private m_param1 As T1
    Private m_param2 As T2
    Private m_param3 As T3
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dlg">実行する関数</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal dlg As ExecFunc, ByVal param1 As T1, ByVal param2 As T2, ByVal param3 As T3)
        m_dlg = dlg
        m_param1 = param1
        m_param2 = param2
        m_param3 = param3
    End Sub
    ''' <summary>
    ''' コマンド実行
    ''' </summary>
    ''' <param name="strName"> パラメータ </param>
    ''' <remarks></remarks>
    Public Overrides Sub excute(ByVal strName As String)
        ' The arguments are fixed at construction and strName is ignored. Only the one-argument
        ' overload is overridden.
        m_dlg(m_param1, m_param2, m_param3)
    End Sub
End Class
''' <summary>
''' Null object パターン
''' </summary>
''' <remarks></remarks>
Public Class clsCmdNull
    Inherits clsCommand

    ''' <summary>
    ''' コマンド実行
    ''' </summary>
    ''' <param name="strName"> パラメータ </param>
    ''' <remarks></remarks>
    Public Overrides Sub excute(ByVal strName As String)
        ' No operation.
        DebMsg(Me, "excute : Command は設定されていません。")
    End Sub
End Class
''' <summary>
''' URL を開く コマンドクラス
''' </summary>
''' <remarks></remarks>
Public Class clsCmdOpenUrl
    Inherits clsCommand

    ''' <summary>
    ''' URL
    ''' </summary>
    ''' <remarks></remarks>
    Private m_strUrl As String
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="strUrl"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal strUrl As String)
        m_strUrl = strUrl
    End Sub

    ''' <summary>
    ''' コマンド実行
    ''' </summary>
    ''' <param name="strName"> パラメータ </param>
    ''' <remarks></remarks>
    Public Overrides Sub excute(ByVal strName As String)
        ' The URL is fixed at construction and strName is ignored.
        StartProcessByFile(m_strUrl)
    End Sub
End Class
''' <summary>
''' URL を INTERNET EXPROLAR で開くコマンドクラス
''' </summary>
''' <remarks></remarks>
Public Class clsCmdOpenUrlByIE
    Inherits clsCommand

    ''' <summary>
    ''' 実行するプログラム
    ''' </summary>
    ''' <remarks></remarks>
    Private Const m_strPrograme As String = "C:\Program Files\Internet Explorer\IEXPLORE.EXE"

    ''' <summary>
    ''' URL
    ''' </summary>
    ''' <remarks></remarks>
    Private m_strUrl As String
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="strUrl">url</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal strUrl As String)
        m_strUrl = strUrl
    End Sub

    ''' <summary>
    ''' コマンド実行
    ''' </summary>
    ''' <param name="strName"> パラメータ </param>
    ''' <remarks></remarks>
    Public Overrides Sub excute(ByVal strName As String)
        Dim oProc As New Process
        oProc.StartInfo.FileName = m_strPrograme
        ' The URL is passed as the whole argument string without added quoting.
        oProc.StartInfo.Arguments = m_strUrl
        StartProcess(oProc)
    End Sub

End Class
''' <summary>
''' オプションの Boolean 値を設定する コマンドクラス
''' </summary>
''' <remarks></remarks>
Public Class clsCmdSetOptionBoolean
    Inherits clsCommand
    ''' <summary>
    ''' コマンド実行
    ''' </summary>
    ''' <param name="strName"> パラメータ </param>
    ''' <param name="oMenuItem"> メニュー </param>
    ''' <remarks></remarks>
    Public Overrides Sub excute(ByVal strName As String, ByVal oMenuItem As ToolStripMenuItem)
        Select Case strName
            Case "BatchRequest"
                ' The new value is the inverse of Checked at call time. This assumes the item
                ' still shows the old state; if the check mark was already flipped, the option
                ' stays as it was.
                opt.blnBatchRequest = Not oMenuItem.Checked
            Case "ShowJpBookNew"
                opt.blnShowJpBookNew = Not oMenuItem.Checked
            Case "TreatCollectibleAsUsed"
                opt.blnTreatCollectibleAsUsed = Not oMenuItem.Checked
            Case "UseYahooSearch"
                opt.blnUseYahooSearch = Not oMenuItem.Checked
            Case Else
                ' Unknown names are only logged and no option changes.
                DebMsg(Me, "excute : strName=" + strName + " 未対応。")
                Return
        End Select
    End Sub
End Class
''' <summary>
''' オプションのビュー カラムのON/OFFを設定する コマンドクラス
''' </summary>
''' <remarks></remarks>
Public Class clsCmdSetOptionColumn
    Inherits clsCommand
    ''' <summary>
    ''' アイテム コード
    ''' </summary>
    ''' <remarks></remarks>
    Private m_strItem As String
    ''' <summary>
    ''' カラム 名
    ''' </summary>
    ''' <remarks></remarks>
    Private m_strName As String
    Public Sub New(ByVal strItem As String, ByVal strName As String)
        m_strItem = strItem
        m_strName = strName
    End Sub
    ''' <summary>
    ''' コマンド実行
    ''' </summary>
    ''' <param name="strTag"> パラメータ </param>
    ''' <remarks></remarks>
    Public Overrides Sub excute(ByVal strTag As String, ByVal oMenuItem As ToolStripMenuItem)
        ' パラメータは m_strName (m_strTagではない)
        opt.SetColumn(m_strItem, m_strName, Not oMenuItem.Checked)
    End Sub
End Class
''' <summary>
''' オプションの Fold Column Color を設定する コマンドクラス
''' </summary>
''' <remarks></remarks>
Public Class clsCmdSetOptionFoldColumnColor
    Inherits clsCommand
    ''' <summary>
    ''' コマンド実行
    ''' </summary>
    ''' <param name="strName"> パラメータ </param>
    ''' <param name="oMenuItem"> メニュー </param>
    ''' <remarks></remarks>
    Public Overrides Sub excute(ByVal strName As String, ByVal oMenuItem As ToolStripMenuItem)
        Dim arrColor() As String = GetColorArray()
        ' Array.IndexOf uses string equality, so the name must match an entry exactly, including
        ' case. Other names are logged and ignored.
        If Array.IndexOf(arrColor, strName) < 0 Then
            DebMsg(Me, "excute : strName=" + strName + " は不正。")
            Return
        End If
        opt.SetFoldColumnColor(strName)
    End Sub
End Class
''' <summary>
''' オプションの 入力 Kind を設定する コマンドクラス
''' </summary>
''' <remarks></remarks>
Public Class clsCmdSetOptionInput
    Inherits clsCommand
    ''' <summary>
    ''' コマンド実行
    ''' </summary>
    ''' <param name="strName"> パラメータ </param>
    ''' <param name="oMenuItem"> メニュー </param>
    ''' <remarks></remarks>
    Public Overrides Sub excute(ByVal strName As String, ByVal oMenuItem As ToolStripMenuItem)
        Select Case strName
            ' Book input accepts five kinds.
            Case "BookAuthor" : opt.enumBookInput = InputComboBox.Author
            Case "BookPublisher" : opt.enumBookInput = InputComboBox.Publisher
            Case "BookSubject" : opt.enumBookInput = InputComboBox.Subject
            Case "BookBrowseNode" : opt.enumBookInput = InputComboBox.BrowseNode
            Case "BookPower" : opt.enumBookInput = InputComboBox.Power

            ' Video input accepts only Publisher and BrowseNode; other names fall to the log
            ' branch.
            Case "VideoPublisher" : opt.enumVideoInput = InputComboBox.Publisher
            Case "VideoBrowseNode" : opt.enumVideoInput = InputComboBox.BrowseNode
            Case Else
                DebMsg(Me, "excute : strName=" + strName + " 未対応。")
                Return
        End Select
    End Sub
End Class
