Imports System.ComponentModel

''' <summary>The voucher types in the print layout's list: those with a number series, cash vouchers or a saved layout.</summary>
Public Class ClsBilltype
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Return New StandardValuesCollection(Get_List("SELECT Type FROM Voucher_Series UNION SELECT Type FROM Cash_Header WHERE Type IS NOT NULL UNION SELECT BillFor FROM Print_Layout ORDER BY 1"))
    End Function

End Class
