Imports System.ComponentModel

''' <summary>The columns of the print layout's base table.</summary>
Public Class ClsBaseField
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Lists the columns in table order for the base table the layout holds when the list opens,
    ''' matched in any case; a failed query gives an empty list.
    ''' </summary>
    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Return New StandardValuesCollection(Get_List("SELECT COLUMN_NAME FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = LOWER(@table) ORDER BY ORDINAL_POSITION", "@table", CUI_Voucher._PBaseTable))
    End Function

End Class
