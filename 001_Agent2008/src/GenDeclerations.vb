Option Strict Off
Option Explicit On
Imports System.Data.OleDb

''' <summary>
''' Holds the state that every form and module shares: the billing and Agent connections with their
''' connection strings and paths, login and licence values, company data, default activity codes,
''' flags that pass results between forms, and data tables. Other code fills these values: the
''' start-up wizard, gp_GetCompanyInfo and gp_GetActivityDefaults. Code anywhere reads them, and
''' nothing here sets the order, so a value read before it is set is Nothing or its initializer.
''' </summary>
Module GenDeclerations
    'connections and database location
    Public cnGlobal As New OleDbConnection
    ''' <summary>
    ''' Agent database connection. frmEmpRules opens it on gs_ConnectAgent when it is not open, and
    ''' the start-up wizard points it at a newly chosen file.
    ''' </summary>
    Public ConAG As New OleDbConnection
    ''' <summary>
    ''' gp_cnGlobal opens cnGlobal on this string when it is given an empty one.
    ''' </summary>
    Public gs_ConnectString As String
    Public gs_ConnectAgent As String
    Public gs_DataProvider As String
    ''' <summary>
    ''' Access file path for JET, or the SQL catalog name when gs_DataProvider is "SQL", as the
    ''' start-up wizard sets it.
    ''' </summary>
    Public gs_DBDir As String
    Public fs_dbdir As String
    Public gs_DBName As String
    Public gs_Directory As String
    Public gs_SettingsPath As String
    Public gs_AgentDir As String
    Public gs_DBpwd As String
    ''' <summary>
    ''' Jet password used both when gf_CreateNewFile builds Agent.mdb and when the wizard opens it,
    ''' so a created file opens with the same value.
    ''' </summary>
    Public gs_DBAPpwd As String
    Public gs_DBPassword As String
    Public gs_DBUserid As String
    Public gs_ServerName As String
    Public gs_InitialCatalog As String
    Public ls_TempDBDir As String
    Public gs_ReportDir As String
    Public gs_ProgfilesCommonPath As String
    Public gsHelpFilePath As String

    'login, security and licence
    Public gs_UserID As String
    Public gs_TempUserID As String
    Public gs_Password As String
    Public gs_TempPassword As String
    Public gs_SecurityOn As String
    Public gi_EvalCopy As Boolean
    ''' <summary>
    ''' Written to BQUsers.Misc1 by gf_UserLog to mark which product a logged-on user belongs to.
    ''' </summary>
    Public gs_ProdCode As String = "AG08E"
    Public gs_ProdName As String
    Public gs_ProdFlavor As String
    Public gs_ProdAppendChars As String
    Public gs_Lickey As String
    Public gvi_NumOfPaidUsers As Integer
    Public gl_NumofEmp As Long
    Public gi_BQUserCount As Integer

    'company data and activity codes
    Public gs_CoName As String
    Public gs_CoCity As String
    Public gs_CoState As String
    Public gs_CoZip As String
    Public gs_CoPhone As String
    Public gs_CoFax As String
    ''' <summary>
    ''' Stays 2 unless the Company row holds a numeric DecimalPlaces.
    ''' </summary>
    Public DecimalPlaces As Short = 2
    ''' <summary>
    ''' Replaced by gp_GetActivityDefaults when BQSTable has an ACTIVITY_ setting.
    ''' </summary>
    Public gs_DefaultGENVAC As String = "GEN:VAC"
    Public gs_DefaultGENSICK As String = "GEN:SICK"
    Public gs_DefaultGENHOL As String = "GEN:HOL"
    Public gs_DefaultGENCOMP As String = "GEN:COMP"

    'application state
    Public gb_settings As Boolean
    Public gb_restart As Boolean
    Public gb_AgentLoad As Boolean
    Public gb_AgentMsgLoad As Boolean
    Public gb_FrmReports As Boolean
    Public gi_EndApp As Integer
    Public gi_TimerinProgress As Boolean
    Public gi_IsCurrentReport As Integer
    ''' <summary>
    ''' The start-up wizard clears this to 0 before showing frmOpenSQL and goes on only when it
    ''' reads -1 back.
    ''' </summary>
    Public gi_ReturnStatus As Integer
    Public gbSQLConnectStatusDispalyed As Boolean
    ''' <summary>
    ''' gp_FillCustomLabelsArrays sets this when the report database fails to open.
    ''' </summary>
    Public lb_RptErr As Boolean
    Public gs_LastTmrProcCall As String
    Public gs_WeekDay As String
    Public gs_EmailUsing As String
    Public fs_ReportWanted As String

    'data objects
    Public dSet As DataSet
    Public fa_Autorunstng As OleDbDataAdapter
    Public Daily_AgentMsg As DataTable
    Public Weekly_AgentMsg As DataTable
    Public gtb_AgentUser As DataTable

    Public Enum enm_Help
        ''' <summary>
        ''' Passed to gp_ShowHelp, which opens it as a help topic ID.
        ''' </summary>
        LogingIn = 2
    End Enum

    ''' <summary>
    ''' Returns frmsplash.DefInstance on each call.
    ''' </summary>
    Public ReadOnly Property objSplash() As frmsplash
        Get
            Return frmsplash.DefInstance
        End Get
    End Property
End Module

Public Enum RetVal
    success = 0
    failure = 1
End Enum
