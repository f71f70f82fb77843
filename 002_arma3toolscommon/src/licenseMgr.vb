Namespace licenseMgr

    ''' <summary>
    ''' The licence check as the tool set's programs call it: license.isSigned answers for every
    ''' program name.
    ''' </summary>
    Public Class main

        Public Shared Function isSigned(ByVal debugMode As Boolean, ByVal appName As String) As Boolean
            Return license.isSigned()
        End Function

    End Class

End Namespace
