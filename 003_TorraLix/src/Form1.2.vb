#Region "Imports"


#End Region ' Imports

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' ==============================================================================
    '   DESIGNER Objects
    ' ==============================================================================
#Region "DESIGNER Objects"
#End Region ' DESIGNER Objects

End Class
