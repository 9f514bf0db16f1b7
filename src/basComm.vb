''' <summary>
''' Small shared helpers for the rest of the program: a result code returned by many routines and
''' kept in pRetVal, a flag that picks between reading and writing settings, lenient conversion of
''' values to numbers and strings, and details of the running program (user name, version, folder).
''' </summary>
Module basComm
    ''' <summary>
    ''' 処理結果
    ''' </summary>
    Public Enum eRetCode
        ok = 0
        failed = -1
    End Enum

    ''' <summary>
    ''' 設定の取得・保管
    ''' </summary>
    Public Enum eGetSave
        eGet = 0
        eSave = 1
    End Enum

    '** 直前の処理結果 **'
    Public pRetVal As eRetCode = eRetCode.ok

    ''' <summary>
    ''' 値・文字列を数値にする.数値でない時(Nothing,空白を含む)は0
    ''' </summary>
    Public Function pIn2Number(ByVal objValue As Object) As Double
        If objValue Is Nothing OrElse IsDBNull(objValue) Then Return 0
        ' IsNumeric rejects an empty string, so "" gives 0 and "3.5" gives 3.5.
        If Not IsNumeric(objValue) Then Return 0
        Return CDbl(objValue)
    End Function

    ''' <summary>
    ''' テキストボックスの文字列を数値にする.数値でない時は0
    ''' </summary>
    Public Function pIn2Numeric(ByVal strValue As Object) As Double
        Return pIn2Number(strValue)
    End Function

    ''' <summary>
    ''' 値を文字列にする.Nothingの時(bolEmptyDefaultなら空白の時も)はstrDefault
    ''' </summary>
    Public Function pIn2String(ByVal objValue As Object, ByVal bolTrim As Boolean, ByVal strDefault As String, ByVal bolEmptyDefault As Boolean) As String
        If objValue Is Nothing OrElse IsDBNull(objValue) Then Return strDefault
        Dim strRet As String = CStr(objValue)
        ' With bolTrim and bolEmptyDefault both set, "   " trims to "" and strDefault is returned.
        If bolTrim Then strRet = strRet.Trim
        If bolEmptyDefault AndAlso strRet.Length = 0 Then Return strDefault
        Return strRet
    End Function

    ''' <summary>
    ''' ログインユーザー名
    ''' </summary>
    Public Function pGetUserName() As String
        Return Environment.UserName
    End Function

    ''' <summary>
    ''' プログラムのバージョン.bolFullの時は4桁(1.0.0.0)、以外は2桁(1.0)
    ''' </summary>
    Public Function pGetAppVersion(ByVal bolFull As Boolean) As String
        Dim objVer As Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
        Return objVer.ToString(If(bolFull, 4, 2))
    End Function

    ''' <summary>
    ''' プログラムのフォルダ
    ''' </summary>
    Public Function pGetAppPath() As String
        Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
    End Function
End Module
