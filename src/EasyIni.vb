Public Class EasyIni
    ''' <summary>
    ''' Path of the INI file, passed as the file argument to every API call; set by the one-argument
    ''' constructor or INIFileName.
    ''' </summary>
    Private C_strFileName As String  '檔案名
    ''' <summary>
    ''' Section name used by every read and write; it is only set through INIAppName.
    ''' </summary>
    Private C_strAppName As String   '欄位名
    'API宣告
#Region "API的宣告"
    '取得String
    Public Declare Ansi Function getIniStr Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    '取得Int
    Public Declare Ansi Function GetIniInt Lib "kernel32" Alias "GetPrivateProfileIntA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer
    '設定資料(可傳入int or string)
    Public Declare Ansi Function setIniStr Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
#End Region

    '取得欄位(字串)
    Public Function EasyGetStr(ByVal iKeyName As String) As String
        ' This is returned in place of a value when the key is not found.
        Dim strDefault As String = "#ERROR#"
        Dim strBuffer As String = Space(256)

        getIniStr(Me.C_strAppName, iKeyName, strDefault, strBuffer, 255, Me.C_strFileName) '執行
        ' The value is cut at the first NUL. For example, the value abc leaves "abc" plus NUL and
        ' padding, and this returns "abc".
        Return strBuffer.Substring(0, strBuffer.IndexOf(Chr(0))) '截到結尾的空字元, 返回一个字符串
    End Function

    '取得欄位(int整數)
    Public Function EasyGetVal(ByVal iKeyName As String) As Integer
        ' This is returned when the key is not found.
        Dim intDefault As Integer = -999

        Return GetIniInt(Me.C_strAppName, iKeyName, intDefault, Me.C_strFileName) '執行
    End Function

    '寫入(字串)
    Public Function EasySetStr(ByVal iKeyName As String, ByVal iWord As String) As Boolean
        Dim i As Integer
        i = setIniStr(Me.C_strAppName, iKeyName, iWord, Me.C_strFileName)
        ' A nonzero API result means the write succeeded.
        Return i <> 0
    End Function

    '寫入(數字)
    Public Function EasySetVal(ByVal iKeyName As String, ByVal iVal As Integer) As Boolean
        Dim i As Integer

        ' Str gives non-negative numbers a leading space, so 5 is written as " 5".
        i = setIniStr(Me.C_strAppName, iKeyName, Str(iVal), Me.C_strFileName)
        Return i <> 0
    End Function

    '屬性
    Public Property INIAppName() As String
        Set(ByVal Value As String)
            C_strAppName = Value
        End Set
        Get
            Return C_strAppName
        End Get
    End Property

    Public Property INIFileName() As String
        Set(ByVal Value As String)
            C_strFileName = Value
        End Set
        Get
            Return C_strFileName
        End Get
    End Property

    Sub New()
    End Sub

    ''' <summary>
    ''' Only the file is set here, and the section still has to be assigned through INIAppName.
    ''' </summary>
    Sub New(ByVal pFilePath As String)
        C_strFileName = pFilePath
    End Sub

End Class
