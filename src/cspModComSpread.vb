' The host program's shared grid helpers, as far as this library uses them.
Namespace Global.cspModComSpread

    Public Module modComSpread

        ''' <summary>
        ''' Gives every grid on the form the plain arrow cursor.
        ''' </summary>
        Public Sub SpreadSetCursor(ByVal frm As Control)
            For Each ctl As Control In frm.Controls
                If TypeOf ctl Is FarPoint.Win.Spread.FpSpread Then ctl.Cursor = Cursors.Default
                SpreadSetCursor(ctl)
            Next
        End Sub

    End Module

End Namespace
