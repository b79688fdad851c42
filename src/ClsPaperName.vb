Imports System.ComponentModel

''' <summary>The papers of the printer that the print layout names (the default printer when it prints there).</summary>
Public Class ClsPaperName
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Return New StandardValuesCollection(Layout_Printer().PaperSizes.Cast(Of System.Drawing.Printing.PaperSize).Select(Function(paper) paper.PaperName).ToList)
    End Function

End Class
