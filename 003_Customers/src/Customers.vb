''' <summary>
''' Plain data-holder classes whose private fields are read and written only through matching
''' Pro-prefixed Get/Set properties that pass values through unchanged, with no validation,
''' conversion or shared state between classes. PrintSetInfo is the one class that computes
''' anything: its read-only page size and its GetLOCATION_INCH method work out a label-sheet layout
''' from the inch fields it holds. Those results are recalculated from the current field values on
''' every read, so callers must set the inch fields before reading them. FilterInfo and ExcelInfo
''' each create an empty collection or view when constructed, and EventaprInfo holds a reference to
''' a DmeventInfo that stays Nothing until assigned.
''' </summary>
Public Class TaxInfo
#Region " 変数 "
    ''' <summary>
    ''' Every field in TaxInfo is private and reached only through the Pro-prefixed property of the
    ''' same name, so whatever a caller assigns comes back unchanged.
    ''' </summary>
    Private TAX_ID As Decimal
    Private TAX_NAME As String
    ''' <summary>
    ''' The rate is a Double while the identifier is a Decimal, so arithmetic on the rate is subject
    ''' to binary floating-point rounding that the ID field avoids.
    ''' </summary>
    Private TAX As Double
    ''' <summary>
    ''' TAX_EDATE and TAX_SDATE are stored independently; nothing here checks their order, and an
    ''' unassigned one keeps the DateTime default, DateTime.MinValue.
    ''' </summary>
    Private TAX_EDATE As DateTime
    Private TAX_SDATE As DateTime
    ''' <summary>
    ''' Exposed as ProC_UPDATE; like the other dates it stays at DateTime.MinValue until set.
    ''' </summary>
    Private C_UPDATE As DateTime
#End Region
#Region " プロパティ "
    Public Property ProC_UPDATE() As DateTime
        Get
            Return C_UPDATE
        End Get
        Set(ByVal Value As DateTime)
            C_UPDATE = Value
        End Set
    End Property
    Public Property ProTAX_SDATE() As DateTime
        Get
            Return TAX_SDATE
        End Get
        Set(ByVal Value As DateTime)
            TAX_SDATE = Value
        End Set
    End Property
    Public Property ProTAX_EDATE() As DateTime
        Get
            Return TAX_EDATE
        End Get
        Set(ByVal Value As DateTime)
            TAX_EDATE = Value
        End Set
    End Property
    Public Property ProTAX() As Double
        Get
            Return TAX
        End Get
        Set(ByVal Value As Double)
            TAX = Value
        End Set
    End Property
    Public Property ProTAX_NAME() As String
        Get
            Return TAX_NAME
        End Get
        Set(ByVal Value As String)
            TAX_NAME = Value
        End Set
    End Property
    Public Property ProTAX_ID() As Decimal
        Get
            Return TAX_ID
        End Get
        Set(ByVal Value As Decimal)
            TAX_ID = Value
        End Set
    End Property
#End Region
End Class

Public Class PropertyInfo
#Region " 変数 "
    ''' <summary>
    ''' CATEGORY_NO and CATEGORY are stored side by side with no link between them, so keeping the
    ''' number and the text consistent is left to whoever fills the object.
    ''' </summary>
    Private CATEGORY_NO As Decimal
    Private CATEGORY As String
    Private INNER_NO As Decimal
    ''' <summary>
    ''' SORT_NO is only stored here; no collection in this class orders anything by it.
    ''' </summary>
    Private SORT_NO As Decimal
    Private P_VAL As String
    ''' <summary>
    ''' A Boolean field starts as False, so a new PropertyInfo reports DISP_FLG as False until the
    ''' setter is called.
    ''' </summary>
    Private DISP_FLG As Boolean
    Private UPDATE As DateTime
#End Region
#Region " プロパティ "
    Public Property ProUPDATE() As DateTime
        Get
            Return UPDATE
        End Get
        Set(ByVal Value As DateTime)
            UPDATE = Value
        End Set
    End Property
    Public Property ProDISP_FLG() As Boolean
        Get
            Return DISP_FLG
        End Get
        Set(ByVal Value As Boolean)
            DISP_FLG = Value
        End Set
    End Property
    Public Property ProP_VAL() As String
        Get
            Return P_VAL
        End Get
        Set(ByVal Value As String)
            P_VAL = Value
        End Set
    End Property
    Public Property ProSORT_NO() As Decimal
        Get
            Return SORT_NO
        End Get
        Set(ByVal Value As Decimal)
            SORT_NO = Value
        End Set
    End Property
    Public Property ProINNER_NO() As Decimal
        Get
            Return INNER_NO
        End Get
        Set(ByVal Value As Decimal)
            INNER_NO = Value
        End Set
    End Property
    Public Property ProCATEGORY() As String
        Get
            Return CATEGORY
        End Get
        Set(ByVal Value As String)
            CATEGORY = Value
        End Set
    End Property
    Public Property ProCATEGORY_NO() As Decimal
        Get
            Return CATEGORY_NO
        End Get
        Set(ByVal Value As Decimal)
            CATEGORY_NO = Value
        End Set
    End Property
#End Region
End Class

Public Class PrintSetInfo
#Region " 変数 "
    ''' <summary>
    ''' Each _MM field has an _INCH partner, but the two are stored separately: a setter writes only
    ''' its own field and never converts into the other unit. The computed members below read only
    ''' the _INCH fields.
    ''' </summary>
    Private LABEL_NO As Double
    Private LABEL_NAME As String
    Private UPMARGIN_MM As Double
    Private UPMARGIN_INCH As Double
    Private BTMARGIN_MM As Double
    Private BTMARGIN_INCH As Double
    Private LFMARGIN_MM As Double
    Private LFMARGIN_INCH As Double
    Private RTMARGIN_MM As Double
    Private RTMARGIN_INCH As Double
    Private YOKOMARGIN_MM As Double
    Private YOKOMARGIN_INCH As Double
    Private TATEMARGIN_MM As Double
    Private TATEMARGIN_INCH As Double
    Private LBLHEIGHT_MM As Double
    Private LBLHEIGHT_INCH As Double
    Private LBLWIDTH_MM As Double
    Private LBLWIDTH_INCH As Double
    Private POSX_MM As Double
    Private POSX_INCH As Double
    Private POSY_MM As Double
    Private POSY_INCH As Double
    ''' <summary>
    ''' TATE_COUNT feeds the page height and YOKO_COUNT the page width. Both are Doubles, so a
    ''' fractional count goes into the formulas unchanged.
    ''' </summary>
    Private TATE_COUNT As Double
    Private YOKO_COUNT As Double
    Private UPDATE As DateTime
#End Region
#Region " プロパティ "
    ''' <summary>
    ''' Recomputed on each read as offset plus top and bottom margins plus all label heights plus
    ''' the gaps between rows. Example: POSY 0.5, UP 0.2, BT 0.3, TATE_COUNT 4, LBLHEIGHT 1.5,
    ''' TATEMARGIN 0.1 gives 0.5+0.2+0.3+6.0+0.3 = 7.3 inches.
    ''' </summary>
    Public ReadOnly Property FormPageHight_INCH() As Double
        Get
            ' With n rows there are n-1 gaps. With TATE_COUNT 1 there is no gap term, but with
            ' TATE_COUNT 0 the (0-1) factor subtracts one TATEMARGIN_INCH from the total.
            Return POSY_INCH + UPMARGIN_INCH + BTMARGIN_INCH + TATE_COUNT * LBLHEIGHT_INCH + (TATE_COUNT - 1) * TATEMARGIN_INCH
        End Get
    End Property
    ''' <summary>
    ''' Mirrors the height formula across the sheet. Example: POSX 0.25, LF 0.3, RT 0.3, YOKO_COUNT
    ''' 3, LBLWIDTH 2.5, YOKOMARGIN 0.125 gives 0.85+7.5+0.25 = 8.6 inches. As with height, a count
    ''' of 0 subtracts one gap.
    ''' </summary>
    Public ReadOnly Property FormPageWith_INCH() As Double
        Get
            Return POSX_INCH + LFMARGIN_INCH + RTMARGIN_INCH + YOKO_COUNT * LBLWIDTH_INCH + (YOKO_COUNT - 1) * YOKOMARGIN_INCH
        End Get
    End Property
    ''' <summary>
    ''' The computed position comes back through the ByRef x_d and y_d arguments. INDEX_Y drives the
    ''' horizontal x_d and INDEX_X drives the vertical y_d. Both indexes count from zero, so index 0
    ''' places the label at the sheet offset plus the leading margin.
    ''' </summary>
    Public Function GetLOCATION_INCH(ByVal INDEX_X As Decimal, ByVal INDEX_Y As Decimal, ByRef x_d As Double, ByRef y_d As Double) As System.Drawing.Point
        ' Each earlier column adds one label width plus one gap. Example: INDEX_Y 2, POSX 0.25, LF
        ' 0.3, YOKOMARGIN 0.125, LBLWIDTH 2.5 gives 0.25+0.3+0.25+5.0 = 5.8 inches.
        x_d = POSX_INCH + LFMARGIN_INCH + CDbl(INDEX_Y) * YOKOMARGIN_INCH + CDbl(INDEX_Y) * LBLWIDTH_INCH
        ' The same pattern runs down the sheet. Example: INDEX_X 0 leaves y_d at POSY_INCH +
        ' UPMARGIN_INCH; INDEX_X 1 adds one TATEMARGIN_INCH and one LBLHEIGHT_INCH.
        y_d = POSY_INCH + UPMARGIN_INCH + CDbl(INDEX_X) * TATEMARGIN_INCH + CDbl(INDEX_X) * LBLHEIGHT_INCH
        Dim a As System.Drawing.Point
        Return a
    End Function
    ''' <summary>
    ''' No value is cached, so a change here shows up in FormPageWith_INCH on its next read.
    ''' </summary>
    Public Property ProYOKO_COUNT() As Double
        Get
            Return YOKO_COUNT
        End Get
        Set(ByVal Value As Double)
            YOKO_COUNT = Value
        End Set
    End Property
    ''' <summary>
    ''' A change here likewise shows up in FormPageHight_INCH on its next read.
    ''' </summary>
    Public Property ProTATE_COUNT() As Double
        Get
            Return TATE_COUNT
        End Get
        Set(ByVal Value As Double)
            TATE_COUNT = Value
        End Set
    End Property
    ''' <summary>
    ''' Feeds both the page height and the y_d from GetLOCATION_INCH.
    ''' </summary>
    Public Property ProPOSY_INCH() As Double
        Get
            Return POSY_INCH
        End Get
        Set(ByVal Value As Double)
            POSY_INCH = Value
        End Set
    End Property
    ''' <summary>
    ''' None of the computations here reads this value, so the page-size and location results stay
    ''' the same when it changes.
    ''' </summary>
    Public Property ProPOSY_MM() As Double
        Get
            Return POSY_MM
        End Get
        Set(ByVal Value As Double)
            POSY_MM = Value
        End Set
    End Property
    ''' <summary>
    ''' Feeds both the page width and the x_d from GetLOCATION_INCH.
    ''' </summary>
    Public Property ProPOSX_INCH() As Double
        Get
            Return POSX_INCH
        End Get
        Set(ByVal Value As Double)
            POSX_INCH = Value
        End Set
    End Property
    Public Property ProPOSX_MM() As Double
        Get
            Return POSX_MM
        End Get
        Set(ByVal Value As Double)
            POSX_MM = Value
        End Set
    End Property
    ''' <summary>
    ''' Multiplied by YOKO_COUNT for the page width and by INDEX_Y for a label's horizontal
    ''' position.
    ''' </summary>
    Public Property ProLBLWIDTH_INCH() As Double
        Get
            Return LBLWIDTH_INCH
        End Get
        Set(ByVal Value As Double)
            LBLWIDTH_INCH = Value
        End Set
    End Property
    Public Property ProLBLWIDTH_MM() As Double
        Get
            Return LBLWIDTH_MM
        End Get
        Set(ByVal Value As Double)
            LBLWIDTH_MM = Value
        End Set
    End Property
    ''' <summary>
    ''' Multiplied by TATE_COUNT for the page height and by INDEX_X for a label's vertical position.
    ''' </summary>
    Public Property ProLBLHEIGHT_INCH() As Double
        Get
            Return LBLHEIGHT_INCH
        End Get
        Set(ByVal Value As Double)
            LBLHEIGHT_INCH = Value
        End Set
    End Property
    Public Property ProLBLHEIGHT_MM() As Double
        Get
            Return LBLHEIGHT_MM
        End Get
        Set(ByVal Value As Double)
            LBLHEIGHT_MM = Value
        End Set
    End Property
    Public Property ProTATEMARGIN_INCH() As Double
        Get
            Return TATEMARGIN_INCH
        End Get
        Set(ByVal Value As Double)
            TATEMARGIN_INCH = Value
        End Set
    End Property
    Public Property ProTATEMARGIN_MM() As Double
        Get
            Return TATEMARGIN_MM
        End Get
        Set(ByVal Value As Double)
            TATEMARGIN_MM = Value
        End Set
    End Property
    Public Property ProYOKOMARGIN_INCH() As Double
        Get
            Return YOKOMARGIN_INCH
        End Get
        Set(ByVal Value As Double)
            YOKOMARGIN_INCH = Value
        End Set
    End Property
    Public Property ProYOKOMARGIN_MM() As Double
        Get
            Return YOKOMARGIN_MM
        End Get
        Set(ByVal Value As Double)
            YOKOMARGIN_MM = Value
        End Set
    End Property
    Public Property ProRTMARGIN_INCH() As Double
        Get
            Return RTMARGIN_INCH
        End Get
        Set(ByVal Value As Double)
            RTMARGIN_INCH = Value
        End Set
    End Property
    Public Property ProRTMARGIN_MM() As Double
        Get
            Return RTMARGIN_MM
        End Get
        Set(ByVal Value As Double)
            RTMARGIN_MM = Value
        End Set
    End Property
    Public Property ProLFMARGIN_INCH() As Double
        Get
            Return LFMARGIN_INCH
        End Get
        Set(ByVal Value As Double)
            LFMARGIN_INCH = Value
        End Set
    End Property
    Public Property ProLFMARGIN_MM() As Double
        Get
            Return LFMARGIN_MM
        End Get
        Set(ByVal Value As Double)
            LFMARGIN_MM = Value
        End Set
    End Property
    Public Property ProBTMARGIN_INCH() As Double
        Get
            Return BTMARGIN_INCH
        End Get
        Set(ByVal Value As Double)
            BTMARGIN_INCH = Value
        End Set
    End Property
    Public Property ProBTMARGIN_MM() As Double
        Get
            Return BTMARGIN_MM
        End Get
        Set(ByVal Value As Double)
            BTMARGIN_MM = Value
        End Set
    End Property
    Public Property ProUPMARGIN_INCH() As Double
        Get
            Return UPMARGIN_INCH
        End Get
        Set(ByVal Value As Double)
            UPMARGIN_INCH = Value
        End Set
    End Property
    Public Property ProUPMARGIN_MM() As Double
        Get
            Return UPMARGIN_MM
        End Get
        Set(ByVal Value As Double)
            UPMARGIN_MM = Value
        End Set
    End Property
    Public Property ProLABEL_NAME() As String
        Get
            Return LABEL_NAME
        End Get
        Set(ByVal Value As String)
            LABEL_NAME = Value
        End Set
    End Property
    Public Property ProLABEL_NO() As Double
        Get
            Return LABEL_NO
        End Get
        Set(ByVal Value As Double)
            LABEL_NO = Value
        End Set
    End Property
    Public Property ProUPDATE() As DateTime
        Get
            Return UPDATE
        End Get
        Set(ByVal Value As DateTime)
            UPDATE = Value
        End Set
    End Property
#End Region
End Class

Public Class PrefInfo
#Region " 変数 "
    ''' <summary>
    ''' The postal code is kept as a String, so its text, including any leading zeros or separators,
    ''' is returned exactly as assigned.
    ''' </summary>
    Private POSTAL_CODE As String
    ''' <summary>
    ''' ADDR1 to ADDR3 and ADDR_KANA1 to ADDR_KANA3 are independent fields. The class does not keep
    ''' each part in step with its kana counterpart.
    ''' </summary>
    Private ADDR1 As String
    Private ADDR2 As String
    Private ADDR3 As String
    Private ADDR_KANA1 As String
    Private ADDR_KANA2 As String
    Private ADDR_KANA3 As String
    Private UPDATE As DateTime
#End Region
#Region " プロパティ "
    Public Property ProUPDATE() As DateTime
        Get
            Return UPDATE
        End Get
        Set(ByVal Value As DateTime)
            UPDATE = Value
        End Set
    End Property
    Public Property ProADDR_KANA3() As String
        Get
            Return ADDR_KANA3
        End Get
        Set(ByVal Value As String)
            ADDR_KANA3 = Value
        End Set
    End Property
    Public Property ProADDR_KANA2() As String
        Get
            Return ADDR_KANA2
        End Get
        Set(ByVal Value As String)
            ADDR_KANA2 = Value
        End Set
    End Property
    Public Property ProADDR_KANA1() As String
        Get
            Return ADDR_KANA1
        End Get
        Set(ByVal Value As String)
            ADDR_KANA1 = Value
        End Set
    End Property
    Public Property ProADDR3() As String
        Get
            Return ADDR3
        End Get
        Set(ByVal Value As String)
            ADDR3 = Value
        End Set
    End Property
    Public Property ProADDR2() As String
        Get
            Return ADDR2
        End Get
        Set(ByVal Value As String)
            ADDR2 = Value
        End Set
    End Property
    Public Property ProADDR1() As String
        Get
            Return ADDR1
        End Get
        Set(ByVal Value As String)
            ADDR1 = Value
        End Set
    End Property
    Public Property ProPOSTAL_CODE() As String
        Get
            Return POSTAL_CODE
        End Get
        Set(ByVal Value As String)
            POSTAL_CODE = Value
        End Set
    End Property
#End Region
End Class

Public Class FilteritmesInfo
#Region " 変数 "
    ''' <summary>
    ''' Every field here is a String, including the value slots, so any numeric or date
    ''' interpretation is left to the caller.
    ''' </summary>
    Private filter_typename As String
    Private filed_where As String
    Private filed_type As String
    Private filed_name As String
    Private control_type As String
    Private control_name As String
    ''' <summary>
    ''' control_value and control_value2 are two separate slots that are stored and returned without
    ''' any relation checked between them.
    ''' </summary>
    Private control_value As String
    Private control_value2 As String
#End Region
#Region " プロパティ "
    Public Property ProControl_Value2() As String
        Get
            Return control_value2
        End Get
        Set(ByVal Value As String)
            control_value2 = Value
        End Set
    End Property
    Public Property ProControl_Value() As String
        Get
            Return control_value
        End Get
        Set(ByVal Value As String)
            control_value = Value
        End Set
    End Property
    Public Property ProControl_Type() As String
        Get
            Return control_type
        End Get
        Set(ByVal Value As String)
            control_type = Value
        End Set
    End Property
    Public Property ProControl_Name() As String
        Get
            Return control_name
        End Get
        Set(ByVal Value As String)
            control_name = Value
        End Set
    End Property
    Public Property ProFiled_Name() As String
        Get
            Return filed_name
        End Get
        Set(ByVal Value As String)
            filed_name = Value
        End Set
    End Property
    Public Property ProFiled_Type() As String
        Get
            Return filed_type
        End Get
        Set(ByVal Value As String)
            filed_type = Value
        End Set
    End Property
    Public Property ProFiled_Where() As String
        Get
            Return filed_where
        End Get
        Set(ByVal Value As String)
            filed_where = Value
        End Set
    End Property
    Public Property ProFilter_TypeName() As String
        Get
            Return filter_typename
        End Get
        Set(ByVal Value As String)
            filter_typename = Value
        End Set
    End Property
#End Region
End Class

Public Class FilterInfo
#Region " 変数 "
    Private filter_no As Decimal
    Private filter_name As String
    ''' <summary>
    ''' filter_meno is exposed as ProFilter_Meno; the name is used as it stands.
    ''' </summary>
    Private filter_meno As String
    ''' <summary>
    ''' This where text is stored on its own and is not built from the items in filteritems by
    ''' anything in this class.
    ''' </summary>
    Private filter_where As String
    ''' <summary>
    ''' Created empty with the object, so ProFilterItems returns a usable list until the setter
    ''' replaces it. The getter hands out this same list, so items a caller adds through it land in
    ''' this FilterInfo. Assigning Nothing through the setter makes later reads return Nothing.
    ''' </summary>
    Private filteritems As New ArrayList
    Private update As DateTime
#End Region
#Region " プロパティ "
    Public Property ProUPDATE() As DateTime
        Get
            Return update
        End Get
        Set(ByVal Value As DateTime)
            update = Value
        End Set
    End Property
    Public Property ProFilterItems() As ArrayList
        Get
            Return filteritems
        End Get
        Set(ByVal Value As ArrayList)
            filteritems = Value
        End Set
    End Property
    Public Property ProFilter_Where() As String
        Get
            Return filter_where
        End Get
        Set(ByVal Value As String)
            filter_where = Value
        End Set
    End Property
    Public Property ProFilter_Meno() As String
        Get
            Return filter_meno
        End Get
        Set(ByVal Value As String)
            filter_meno = Value
        End Set
    End Property
    Public Property ProFilter_Name() As String
        Get
            Return filter_name
        End Get
        Set(ByVal Value As String)
            filter_name = Value
        End Set
    End Property
    Public Property ProFilter_No() As Decimal
        Get
            Return filter_no
        End Get
        Set(ByVal Value As Decimal)
            filter_no = Value
        End Set
    End Property
#End Region
End Class

Public Class FileInfo
#Region " 変数 "
    ''' <summary>
    ''' FILE_ID and C_ID are separate Decimal values with no relation enforced here.
    ''' </summary>
    Private FILE_ID As Decimal
    Private C_ID As Decimal
    Private FILE_NAME As String
    Private PATH As String
    ''' <summary>
    ''' The size is held as a Double and exposed as ProSZIE, with the spelling as it stands.
    ''' </summary>
    Private SZIE As Double
    Private TYPE As String
    ''' <summary>
    ''' MODIFIED and C_UPDATE are separate dates that are set independently; neither is derived from
    ''' the other.
    ''' </summary>
    Private MODIFIED As DateTime
    Private EMPLOYEE As Decimal
    Private BIKOU As String
    ''' <summary>
    ''' B_COPY is a Decimal, so any numeric value is accepted, not just a yes or no.
    ''' </summary>
    Private B_COPY As Decimal
    Private C_UPDATE As DateTime
#End Region
#Region " プロパティ "
    Public Property ProB_COPY() As Decimal
        Get
            Return B_COPY
        End Get
        Set(ByVal Value As Decimal)
            B_COPY = Value
        End Set
    End Property
    Public Property ProTYPE() As String
        Get
            Return TYPE
        End Get
        Set(ByVal Value As String)
            TYPE = Value
        End Set
    End Property
    Public Property ProBIKOU() As String
        Get
            Return BIKOU
        End Get
        Set(ByVal Value As String)
            BIKOU = Value
        End Set
    End Property
    Public Property ProEMPLOYEE() As Decimal
        Get
            Return EMPLOYEE
        End Get
        Set(ByVal Value As Decimal)
            EMPLOYEE = Value
        End Set
    End Property
    Public Property ProC_ID() As Decimal
        Get
            Return C_ID
        End Get
        Set(ByVal Value As Decimal)
            C_ID = Value
        End Set
    End Property
    Public Property ProFILE_ID() As Decimal
        Get
            Return FILE_ID
        End Get
        Set(ByVal Value As Decimal)
            FILE_ID = Value
        End Set
    End Property
    Public Property ProFILE_NAME() As String
        Get
            Return FILE_NAME
        End Get
        Set(ByVal Value As String)
            FILE_NAME = Value
        End Set
    End Property
    Public Property ProPATH() As String
        Get
            Return PATH
        End Get
        Set(ByVal Value As String)
            PATH = Value
        End Set
    End Property
    Public Property ProSZIE() As Double
        Get
            Return SZIE
        End Get
        Set(ByVal Value As Double)
            SZIE = Value
        End Set
    End Property
    Public Property ProMODIFIED() As DateTime
        Get
            Return MODIFIED
        End Get
        Set(ByVal Value As DateTime)
            MODIFIED = Value
        End Set
    End Property
    Public Property ProC_UPDATE() As DateTime
        Get
            Return C_UPDATE
        End Get
        Set(ByVal Value As DateTime)
            C_UPDATE = Value
        End Set
    End Property
#End Region
End Class

Public Class ExcelInfo
#Region " 変数 "
    Private EXECL_NO As Decimal
    Private EXECL_NAME As String
    Private FILE_NAME As String
    Private BS As Decimal
    Private C_UPDATE As DateTime
    ''' <summary>
    ''' Starts as a new, empty DataView with no table attached. The getter returns this same
    ''' instance, so changes made through it apply to this object until the setter swaps in another
    ''' view.
    ''' </summary>
    Private ITEMS As New DataView
#End Region
#Region " プロパティ "
    ''' <summary>
    ''' The property is named ProUPDATE, but it reads and writes the C_UPDATE field.
    ''' </summary>
    Public Property ProUPDATE() As DateTime
        Get
            Return C_UPDATE
        End Get
        Set(ByVal Value As DateTime)
            C_UPDATE = Value
        End Set
    End Property
    Public Property ProEXECLITEMS() As DataView
        Get
            Return ITEMS
        End Get
        Set(ByVal Value As DataView)
            ITEMS = Value
        End Set
    End Property
    Public Property ProFILE_NAME() As String
        Get
            Return FILE_NAME
        End Get
        Set(ByVal Value As String)
            FILE_NAME = Value
        End Set
    End Property
    Public Property ProEXECL_NAME() As String
        Get
            Return EXECL_NAME
        End Get
        Set(ByVal Value As String)
            EXECL_NAME = Value
        End Set
    End Property
    Public Property ProBS() As Decimal
        Get
            Return BS
        End Get
        Set(ByVal Value As Decimal)
            BS = Value
        End Set
    End Property
    Public Property ProEXECL_NO() As Decimal
        Get
            Return EXECL_NO
        End Get
        Set(ByVal Value As Decimal)
            EXECL_NO = Value
        End Set
    End Property
#End Region
End Class

Public Class EventaprInfo
#Region " 変数 "

    ''' <summary>
    ''' Holds a reference that is Nothing until ProDMEVENT is set. The getter returns the stored
    ''' reference itself, so edits made through it are seen by every holder of that object.
    ''' </summary>
    Private DMEVENT As DmeventInfo
    Private EVENT_NOTICE As Decimal
    ''' <summary>
    ''' FLAG is a Decimal rather than a Boolean, so any numeric value is stored as given.
    ''' </summary>
    Private FLAG As Decimal
    Private UPDATE As DateTime
#End Region

#Region " プロパティ "
    Public Property ProUPDATE() As DateTime
        Get
            Return UPDATE
        End Get
        Set(ByVal Value As DateTime)
            UPDATE = Value
        End Set
    End Property
    Public Property ProFLAG() As Decimal
        Get
            Return FLAG
        End Get
        Set(ByVal Value As Decimal)
            FLAG = Value
        End Set
    End Property
    Public Property ProEVENT_NOTICE() As Decimal
        Get
            Return EVENT_NOTICE
        End Get
        Set(ByVal Value As Decimal)
            EVENT_NOTICE = Value
        End Set
    End Property
    Public Property ProDMEVENT() As DmeventInfo
        Get
            Return DMEVENT
        End Get
        Set(ByVal Value As DmeventInfo)
            DMEVENT = Value
        End Set
    End Property

#End Region
End Class
