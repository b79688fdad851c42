Option Explicit On
''' <summary>
''' Property-grid view of the voucher's print layout. It holds no state: every property reads and
''' writes a member of CUI_Voucher, so all instances of this class show and change the same
''' settings.
''' </summary>
Public Class CUI_Page_Property

#Region "01 GENERAL"

    ''' <summary>
    ''' The grid sorts categories and property names alphabetically, so the number prefixes fix the
    ''' display order. Renumbering one moves it.
    ''' </summary>
    <System.ComponentModel.Category("01.GENERAL"), _
    System.ComponentModel.TypeConverter(GetType(ClsBilltype))> _
    Public Property P01_BillFor() As String
        Get
            ' The value is read on each get, so changes made on the voucher show up the next time
            ' the grid refreshes.
            Return CUI_Voucher._PBillFor
        End Get
        Set(ByVal Value As String)
            ' The setter stores whatever value the grid hands it, with no checks here; the grid
            ' first converts the typed or chosen text through the TypeConverter named on the
            ' property.
            CUI_Voucher._PBillFor = Value
        End Set
    End Property

    ''' <summary>
    ''' With no TypeConverter given, the grid edits this as plain free text using String's own
    ''' converter.
    ''' </summary>
    <System.ComponentModel.Category("01.GENERAL")> _
    Public Property P02_BillID() As String
        Get
            Return CUI_Voucher._PBillID
        End Get
        Set(ByVal Value As String)
            ' An empty string is stored as it is. Nothing here rejects or trims it.
            CUI_Voucher._PBillID = Value
        End Set
    End Property

    <System.ComponentModel.Category("01.GENERAL"), _
    System.ComponentModel.DefaultValue(5)> _
    Public Property P03_BillName() As String
        Get
            Return CUI_Voucher._PBillName
        End Get
        Set(ByVal Value As String)
            CUI_Voucher._PBillName = Value
        End Set
    End Property

#End Region

#Region "04 MAGIN"

    ''' <summary>
    ''' Padding is a structure, so the grid shows it expandable with All, Left, Top, Right and
    ''' Bottom. Editing one part makes the grid build a whole new Padding and pass it to the setter.
    ''' For example, changing Left from 5 to 10 on a padding of all 5 sends Left 10, Top 5, Right 5,
    ''' Bottom 5.
    ''' </summary>
    <System.ComponentModel.Category("04.MARGIN"), _
    System.ComponentModel.DefaultValueAttribute(5)> _
    Public Property P12_Margin() As System.Windows.Forms.Padding
        Get
            ' The getter returns a copy of the structure, so changing a field on the returned
            ' value does not reach the voucher unless it goes back through the setter.
            Return CUI_Voucher._PMargin
        End Get
        Set(ByVal Value As System.Windows.Forms.Padding)
            CUI_Voucher._PMargin = Value
        End Set
    End Property

#End Region

#Region "05 DEFAULT PRINT"

    ''' <summary>
    ''' With a default of True, the grid shows False in bold and Reset sets it back to True.
    ''' </summary>
    <System.ComponentModel.Category("05.DEFAULT PRINT"), _
    System.ComponentModel.DefaultValueAttribute(True)> _
    Public Property P13_Setdefault() As Boolean
        Get
            Return CUI_Voucher._PSetDefault
        End Get
        Set(ByVal Value As Boolean)
            ' The grid edits a Boolean as a True/False drop-down, so only those two values can
            ' arrive here from the grid.
            CUI_Voucher._PSetDefault = Value
        End Set
    End Property

#End Region

#Region "06 PAGE TYPE"

    ''' <summary>
    ''' The category holds only this one property, so it shows as its own section in the grid.
    ''' </summary>
    <System.ComponentModel.Category("06.PAGE TYPE"), _
    System.ComponentModel.DefaultValueAttribute(5), _
    System.ComponentModel.TypeConverter(GetType(ClsPageType))> _
    Public Property P14_Pagetype() As String
        Get
            Return CUI_Voucher._PPaperType
        End Get
        Set(ByVal Value As String)
            CUI_Voucher._PPaperType = Value
        End Set
    End Property

#End Region

#Region "07 PAGE MAXROW"


    ''' <summary>
    ''' The row count is kept as text. This class does no numeric check, so text such as "abc"
    ''' reaches the voucher unchanged.
    ''' </summary>
    <System.ComponentModel.Category("07.PAGE MAXROW"), _
    System.ComponentModel.DefaultValue(5)> _
    Public Property P15_Rows() As String
        Get
            Return CUI_Voucher._PPaperRows
        End Get
        Set(ByVal Value As String)
            CUI_Voucher._PPaperRows = Value
        End Set
    End Property

#End Region

#Region "08 PAPER SIZE"

    ''' <summary>
    ''' Size is a structure shown with Width and Height parts. Changing Width from 800 to 850 on an
    ''' 800 by 600 size calls the setter with 850 by 600.
    ''' </summary>
    <System.ComponentModel.Category("08.PAGE SIZE"), _
    System.ComponentModel.DefaultValue(5)> _
    Public Property P16_Size() As System.Drawing.Size
        Get
            Return CUI_Voucher._PPaperSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            CUI_Voucher._PPaperSize = Value
        End Set
    End Property

    ''' <summary>
    ''' This shares the "08.PAGE SIZE" category with P16_Size, and the two are stored separately.
    ''' Setting one leaves the other as it was.
    ''' </summary>
    <System.ComponentModel.Category("08.PAGE SIZE"), _
System.ComponentModel.DefaultValue(5), _
System.ComponentModel.TypeConverter(GetType(ClsPaperName))> _
    Public Property P17_PaperName() As String
        Get
            Return CUI_Voucher._PPaperName
        End Get
        Set(ByVal Value As String)
            CUI_Voucher._PPaperName = Value
        End Set
    End Property

#End Region

#Region "09 PRINTER"

    <System.ComponentModel.Category("09.PRINTER"), _
     System.ComponentModel.DefaultValue(5), _
     System.ComponentModel.TypeConverter(GetType(ClsPrinterName))> _
    Public Property P18_Printername() As String
        Get
            Return CUI_Voucher._PPrinterName
        End Get
        Set(ByVal Value As String)
            ' Only the printer name is stored here. This class selects or opens no printer.
            CUI_Voucher._PPrinterName = Value

        End Set
    End Property

#End Region

#Region "10 TABLES"

    <System.ComponentModel.Category("10.TABLES"), _
    System.ComponentModel.DefaultValue(5), _
    System.ComponentModel.TypeConverter(GetType(ClsTableList))> _
    Public Property P19_Table() As String
        Get
            Return CUI_Voucher._PTableList
        End Get
        Set(ByVal Value As String)
            ' The table choice goes to the voucher as one string, whatever the grid's converter
            ' supplied.
            CUI_Voucher._PTableList = Value
        End Set
    End Property


#End Region

#Region "11 BASE TABLE"

    <System.ComponentModel.Category("11.BASE TABLE"), _
    System.ComponentModel.TypeConverter(GetType(ClsBaseTable))> _
    Public Property P20_BaseTable() As String
        Get
            Return CUI_Voucher._PBaseTable
        End Get
        Set(ByVal Value As String)
            CUI_Voucher._PBaseTable = Value
        End Set
    End Property
    ''' <summary>
    ''' The base field sits beside P20_BaseTable under one category. Changing the table does not
    ''' clear or change the field stored here.
    ''' </summary>
    <System.ComponentModel.Category("11.BASE TABLE"), _
    System.ComponentModel.TypeConverter(GetType(ClsBaseField))> _
    Public Property P21_BaseField() As String
        Get
            Return CUI_Voucher._PBaseField
        End Get
        Set(ByVal Value As String)
            CUI_Voucher._PBaseField = Value
        End Set
    End Property

#End Region

#Region "12 ZOOM"

    ''' <summary>
    ''' ReadOnly only blocks editing in the grid. Code can still call the setter.
    ''' </summary>
    <System.ComponentModel.Category("12.ZOOM"), _
System.ComponentModel.ReadOnlyAttribute(True), _
System.ComponentModel.TypeConverter(GetType(ClsBaseField))> _
   Public Property P22_Zoom() As String
        Get
            Return CUI_Voucher._PZoom
        End Get
        Set(ByVal Value As String)
            ' The grid blocks edits, so this setter runs only when code assigns the property.
            CUI_Voucher._PZoom = Value
        End Set
    End Property
#End Region

#Region "13 CONDITION"
    ''' <summary>
    ''' The condition is free text with no converter, stored exactly as typed, including an empty
    ''' value.
    ''' </summary>
    <System.ComponentModel.Category("13.CONDITION")> _
    Public Property P23_Condition() As String
        Get
            Return CUI_Voucher._PCondition
        End Get
        Set(ByVal Value As String)
            CUI_Voucher._PCondition = Value
        End Set
    End Property
#End Region


End Class
