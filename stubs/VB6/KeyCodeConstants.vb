' Stand-in for VB6's key code constants (VBRUN.KeyCodeConstants), which the upgraded code reaches
' as Microsoft.VisualBasic.Compatibility.VB6.KeyCodeConstants and, in two forms, as bare names.
' Values are VB6's, equal to the Windows virtual-key codes.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Enum KeyCodeConstants
        vbKeyEscape = 27
        vbKeyPageUp = 33
        vbKeyPageDown = 34
        vbKeyEnd = 35
        vbKeyHome = 36
    End Enum

End Namespace

' In VB6 these names were global. A module in the global namespace lets the bare names bind in
' code of any namespace (frmAnzeigetafel002/003 use them without Imports).
Public Module VBRUN
    Public Const vbKeyEscape As Integer = Microsoft.VisualBasic.Compatibility.VB6.KeyCodeConstants.vbKeyEscape
    Public Const vbKeyPageUp As Integer = Microsoft.VisualBasic.Compatibility.VB6.KeyCodeConstants.vbKeyPageUp
    Public Const vbKeyPageDown As Integer = Microsoft.VisualBasic.Compatibility.VB6.KeyCodeConstants.vbKeyPageDown
    Public Const vbKeyEnd As Integer = Microsoft.VisualBasic.Compatibility.VB6.KeyCodeConstants.vbKeyEnd
    Public Const vbKeyHome As Integer = Microsoft.VisualBasic.Compatibility.VB6.KeyCodeConstants.vbKeyHome
End Module
