' Stand-in for UNCAccessWithCredentials.dll, the Windows DLL that logs on to a network share
' (NetUseAdd) with a user's credentials. This machine has no Windows networking, so here the
' share counts as reachable when its path is a folder that can be read.
Namespace UNCAccessWithCredentials

    Public Class UNCAccessWithCredentials
        Implements IDisposable

        Public Function NetUseWithCredentials(UNCPath As String, User As String, Domain As String, Password As String) As Boolean
            Return IO.Directory.Exists(UNCPath)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
