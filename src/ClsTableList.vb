Imports System.ComponentModel

''' <summary>The tables of the database.</summary>
Public Class ClsTableList
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' The pattern % matches every name, so the list holds each base table outside the PostgreSQL
    ''' system schemas, sorted by name.
    ''' </summary>
    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Return New StandardValuesCollection(Database_Tables("%"))
    End Function

End Class
