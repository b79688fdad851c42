Imports System.ComponentModel

''' <summary>The printers installed on this machine.</summary>
Public Class ClsPrinterName
    Inherits StringConverter

    ''' <summary>
    ''' True makes the PropertyGrid show the printers below as a drop-down list.
    ''' </summary>
    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' The list is read from the system's installed printers each time it opens, so a printer added
    ''' later shows up.
    ''' </summary>
    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Return New StandardValuesCollection(System.Drawing.Printing.PrinterSettings.InstalledPrinters.Cast(Of String).ToList)
    End Function

End Class
