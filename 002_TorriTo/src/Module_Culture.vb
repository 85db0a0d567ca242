Imports System.Globalization

' ==============================================================================
'   The culture that numbers are written and read with ("." as decimal separator)
'   (this file serves both TorriTo and TorraLix)
' ==============================================================================
Friend Module Module_Culture

    Friend GCI As CultureInfo = CultureInfo.InvariantCulture

End Module
