Imports System.ComponentModel

''' <summary>The page types of the print layout: the orientations of the paper.</summary>
Public Class ClsPageType
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Return New StandardValuesCollection(New String() {"PORTRAIT", "LANDSCAPE"})
    End Function

End Class
