Imports System.Configuration
Imports System.Web

''' <summary>
''' Stand-in for the hospital system's sign-in, which is not part of this page: where the session
''' lacks the values that sign-in sets (HoCode, UserCode, CACounterCode), it fills them from the
''' web.config settings SignIn.HoCode, SignIn.UserCode and SignIn.CACounterCode. It checks no one.
''' </summary>
Public Class SignInStub
    Implements IHttpModule

    Public Sub Init(ByVal application As HttpApplication) Implements IHttpModule.Init
        AddHandler application.PostAcquireRequestState, AddressOf FillSession
    End Sub

    Private Sub FillSession(ByVal sender As Object, ByVal e As EventArgs)
        Dim session As SessionState.HttpSessionState = HttpContext.Current.Session
        If session Is Nothing Then Return
        For Each key As String In {"HoCode", "UserCode", "CACounterCode"}
            If session(key) Is Nothing Then session(key) = ConfigurationManager.AppSettings("SignIn." & key)
        Next
    End Sub

    Public Sub Dispose() Implements IHttpModule.Dispose
    End Sub

End Class
