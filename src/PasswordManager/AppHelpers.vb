' Holds the program's shared state as public module fields that any code can read or change, plus
' the database connection. The connection string comes from config.ini through the Win32 INI API
' when the module's fields are first initialized.
Imports System.Data.OleDb
Namespace PasswordManager
Partial Module AppHelpers
    '==========================================================================================
    '建  立:2011.11.14
    '作  用:公用变量
    '==========================================================================================
    Public IsInitialized As Boolean = True
    ''' <summary>
    ''' This is built from the INI value during module initialization but is not opened here, so
    ''' callers must open it before use.
    ''' </summary>
    Public Connection As OleDbConnection = New OleDbConnection(ReadConfigValue())
    Public StatusMessage As String = ""
    Public IsBusy As Boolean = False
    Public LastQuery As String = ""
    Public ReportFolder As String = ""
    Public PrintBounds As Rectangle
    Public IsDirty As Boolean = False
    Public FilterText As String = ""
    Public SortOrder As String = ""
    Public ColumnName As String = ""
    Public SelectedTab As String = ""
    Public UserName As String = ""
    Public IniFilePath As String = ""
    Public ServerName As String = ""
    Public DatabaseName As String
    Public ExportPath As String
    Public Caption As String = ""
    Public MainDataSet As DataSet = New DataSet()
    ''' <summary>
    ''' These start as Nothing, while MainDataSet above starts as an empty DataSet.
    ''' </summary>
    Public PrimaryTable As DataTable
    Public SecondaryTable As DataTable
    Public CurrentKey As String = ""
    Public StartupStep As Integer = 1
    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Reads [Database] ConnectionString from config.ini beside the program. IniFilePath is not
    ''' used: it is still unset while Connection's initializer calls this.
    ''' </summary>
    Private Function ReadConfigValue() As String
        ' A 1024-character buffer holds at most 1023 characters of value, because the API reserves
        ' one for its terminating null.
        Dim buffer As String = Space(1024)
        Dim count As Integer = GetPrivateProfileString("Database", "ConnectionString", "", buffer, buffer.Length, IO.Path.Combine(Application.StartupPath, "config.ini"))
        ' The count the API returns is the number of characters it copied, so this cuts off the
        ' unused space padding.
        Return buffer.Substring(0, count)
    End Function
End Module
End Namespace
