' The host program's variable setup, as far as this library uses it.
Namespace Global.cspVarSetup

    Public Class clsVarSetup

        ''' <summary>
        ''' The logged-in user that the host hands to every public entry point.
        ''' </summary>
        Public Structure userRecord
            Public ID As String
        End Structure

    End Class

    Public Module modVarSetup
    End Module

End Namespace
