' Stand-in for the maker's licence check (its registration code check and licence server), which
' can't be had here. It always refuses: no code, setting or date registers a copy.
Public Class LicenceServer

    Public Shared Function IsRegistered() As Boolean
        Return False
    End Function

    Public Shared Function Register(ByVal code As String) As Boolean
        Return False
    End Function
End Class
