Option Strict Off
Option Explicit On

Module DruckerSteuerung
    Sub DruckerLandscape()

    End Sub

    ''' <summary>
    ''' xAnzKopien is passed by reference but is never read or changed.
    ''' </summary>
    Sub DruckerNumCopies(ByRef xAnzKopien As Short)
        On Error Resume Next
        ' Cancels Resume Next at once, so no errors stay suppressed.
        On Error GoTo 0

    End Sub

    Sub DruckerPortrait()

    End Sub

End Module
