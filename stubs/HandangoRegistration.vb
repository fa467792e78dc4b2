' Stand-in for Handango's registration library, the app store's licence check, which can't be had
' here. It registers nobody: every owner name and code is answered as unregistered.
Public Class HandangoRegistration

    ''' <summary>
    ''' The expression the real library checks codes with; kept here, never evaluated.
    ''' </summary>
    Public Expression As String

    Public Function IsRegistrationCodeValid(ByVal ownerName As String, ByVal code As String) As Boolean
        Return False
    End Function

End Class
