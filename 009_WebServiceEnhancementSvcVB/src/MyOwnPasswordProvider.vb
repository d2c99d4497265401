Imports System
Imports Microsoft.Web.Services.Security

''' <summary>
''' WSE calls GetPassword to get the expected password for an incoming UsernameToken.
''' </summary>
Public Class MyOwnPasswordProvider
    Implements IPasswordProvider

    Public Function GetPassword(token As UsernameToken) As String Implements IPasswordProvider.GetPassword
        ' The lookup ignores the username, so every user gets the same password.
        Return MyOwnPretendToLookUpPassword(token.Username)
    End Function

    Private Function MyOwnPretendToLookUpPassword(name As String)
        Return "Fido"
    End Function 'MyOwnPretendToLookUpPassword
End Class 'MyOwnPasswordProvider
