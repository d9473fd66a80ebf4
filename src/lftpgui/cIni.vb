' Reads and writes string values in one INI file through the Win32 profile functions
' GetPrivateProfileString and WritePrivateProfileString. The file path is fixed when the object is
' constructed and passed on every call, so one instance serves one file. GetIniString and
' SetIniString share no state beyond that path and may be called in any order.
Imports System.Text
Imports System.Runtime.InteropServices

Namespace lftpgui

''' <summary>
''' クラス名:cini
''' INIファイル読み込みクラス
''' </summary>
Public Class cini

    '文字列の最大長
    Private Const MAX_VALUE_STR As Integer = 256
    'INIファイル情報格納用
    Private m_sIniFileName As String

    'API関数
    Private Declare Auto Function GetPrivateProfileString Lib "kernel32.dll" Alias _
    "GetPrivateProfileString" (ByVal _
    lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, _
        <MarshalAs(UnmanagedType.LPTStr)> ByVal lpReturnedString As StringBuilder, _
        ByVal nSize As UInteger, _
        <MarshalAs(UnmanagedType.LPTStr)> ByVal lpFileName As String) As UInteger

    ''' <summary>
    ''' No CharSet is given, so strings are marshaled as ANSI here, while the reader above uses
    ''' Auto.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="WritePrivateProfileString")> _
    Private Shared Function WritePrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Boolean
    End Function

    '■メソッド

    '------------------------------------------------------
    '機能:コンストラクタ。
    '------------------------------------------------------
    Public Sub New(ByVal strIniFileName As String)

        '初期設定
        m_sIniFileName = strIniFileName

    End Sub


    '------------------------------------------------------
    '機能:デストラクタ。
    '------------------------------------------------------
    Public Sub Close()
        Me.Finalize()
    End Sub


    '------------------------------------------------------
    '機能:引数で指定したINIファイルの文字列を読み込み。
    '引数:lpszSection    [in] セクション名
    '      lpszEntry      [in] エントリー名
    '      lpszDefault    [in] 文字列
    '返り値:読み込んだ文字列
    '------------------------------------------------------
    Public Function GetIniString(ByVal lpszSection As String, ByVal lpszEntry As String, Optional ByVal lpszDefault As String = Nothing) As String
        Dim nNumGet As UInteger
        ' The buffer holds 256 characters, and that capacity is passed as nSize, so longer values
        ' come back truncated to 255 characters.
        Dim sRet As New StringBuilder(MAX_VALUE_STR)

        'INIファイル読み込み
        nNumGet = GetPrivateProfileString(lpszSection, lpszEntry, lpszDefault, sRet, System.Convert.ToUInt32(sRet.Capacity), m_sIniFileName)

        ' The returned count is ignored. If the section or key is missing, the API copies the
        ' default instead, which is an empty string when lpszDefault is Nothing.
        Return sRet.ToString

    End Function

    '------------------------------------------------------
    '機能:引数で指定したINIファイルの文字列を書き込み。
    '引数:lpszSection    [in] セクション名
    '      lpszEntry      [in] エントリー名
    '      lpszString    [in] 書き込む文字列
    '返り値:True(成功)/False(失敗)
    '------------------------------------------------------
    Public Function SetIniString(ByVal lpszSection As String, ByVal lpszEntry As String, ByVal lpszString As String) As Boolean
        ' Passing Nothing as lpszString removes the key, and passing Nothing as lpszEntry removes
        ' the whole section.
        Dim bRet As Boolean

        'INIファイル書き込み
        bRet = WritePrivateProfileString(lpszSection, lpszEntry, lpszString, m_sIniFileName)

        Return bRet

    End Function

End Class
End Namespace
