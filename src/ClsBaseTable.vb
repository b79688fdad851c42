Imports System.ComponentModel

''' <summary>The voucher header tables of the database (<prefix>_Header), the base tables of a print layout.</summary>
Public Class ClsBaseTable
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Return New StandardValuesCollection(Database_Tables("%_header"))
    End Function

End Class
