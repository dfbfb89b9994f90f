' Reads server, catalog and login from the ADO section of RHADO.INI on every access and formats a
' SQL Server connection string.
Imports quarimex.Core

Public Class Configuration
  Protected Friend Shared ReadOnly Property ConnectionString() As String
    Get
      Dim XpData As String = ""
      Dim XpUid As String = ""
      Dim XpPwd As String = ""
      Dim XpCat As String = ""
      Dim xpAutoWin As String = ""

      XpData = cIniArray.IniGet(".\RHADO.INI", "ADO", "Server", "")
      XpPwd = cIniArray.IniGet(".\RHADO.INI", "ADO", "passw", "")
      XpUid = cIniArray.IniGet(".\RHADO.INI", "ADO", "Usuario", "")
      XpCat = cIniArray.IniGet(".\RHADO.INI", "ADO", "BD", "")
      xpAutoWin = cIniArray.IniGet(".\RHADO.INI", "ADO", "AutoWin", "").Trim

      ' Only the exact trimmed value ".T." selects Windows login, ignoring user and password.
      If xpAutoWin = ".T." Then   'conexion por seguridad windows
        Return String.Format("Server={1};Database={0};Trusted_Connection=True;", XpCat, XpData)
      Else   'conexion por la default, si no hay parametro autowin o si es <> .T.
        ' Arguments run in reverse order, so {3} is the server and {0} the password.
        Return String.Format("Data Source={3};Initial Catalog={2};User Id={1};Password={0};", XpPwd, XpUid, XpCat, XpData)
      End If

    End Get
  End Property

End Class
