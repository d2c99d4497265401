Imports System
Imports Microsoft.Web.Services.Security

''' <summary>
''' WSE calls GetPassword to get the expected password for an incoming UsernameToken.
''' </summary>
Public Class MyOwnPasswordProvider
    Implements IPasswordProvider

    Public Function GetPassword(token As UsernameToken) As String Implements IPasswordProvider.GetPassword
        ' Each user's password is the appSettings entry of web.config named by the user; an
        ' unknown user gets Nothing.
        Return MyOwnLookUpPassword(token.Username)
    End Function

    Private Function MyOwnLookUpPassword(name As String)
        Return System.Configuration.ConfigurationManager.AppSettings(name)
    End Function 'MyOwnLookUpPassword
End Class 'MyOwnPasswordProvider
