''' <summary>
''' Holds one customer, a row of M_CUSTOMER. A date never set holds DateTime.MinValue.
''' </summary>
Public Class CustmoerInfo
#Region " 変数 "
    ''' <summary>
    ''' C_ID is a Decimal, so an instance never given an id reads 0 rather than Nothing; code that
    ''' tells a new customer from a loaded one cannot use a null test on it.
    ''' </summary>
    Private C_ID As Decimal
    ''' <summary>
    ''' The three KUBUN and three BUNRUI codes are independent Decimals; nothing here checks that a
    ''' value exists as a code or that the three levels agree with one another.
    ''' </summary>
    Private C_KUBUN1 As Decimal
    Private C_KUBUN2 As Decimal
    Private C_KUBUN3 As Decimal
    Private C_BUNRUI1 As Decimal
    Private C_BUNRUI2 As Decimal
    Private C_BUNRUI3 As Decimal
    ''' <summary>
    ''' C_STATUS, like every Decimal field in this class, starts at 0 and accepts any value,
    ''' including negatives and fractions, because its setter only assigns.
    ''' </summary>
    Private C_STATUS As Decimal
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string, so a caller reading ProC_NAME on a
    ''' fresh instance must handle Nothing before calling string methods on it.
    ''' </summary>
    Private C_NAME As String
    ''' <summary>
    ''' The kana fields are separate strings; setting ProC_NAME or ProC_ADDR neither fills nor
    ''' changes the matching kana value.
    ''' </summary>
    Private C_NAME_KANA As String
    ''' <summary>
    ''' Postal code, phone and fax are kept as text, so leading zeros and hyphens survive exactly as
    ''' entered; no format or length check happens here.
    ''' </summary>
    Private C_POSTAL_CODE As String
    Private C_ADDR As String
    Private C_ADDR_KANA As String
    Private C_PHONE As String
    Private C_FAX As String
    ''' <summary>
    ''' C_EMAIL is stored as given with no syntax check; C_CANEMAIL is a separate Decimal, and
    ''' setting one never touches the other.
    ''' </summary>
    Private C_EMAIL As String
    ''' <summary>
    ''' C_TANTOU and C_TANTOU_ADDR are plain text, while C_SUPPORT_MAN is a Decimal; nothing here
    ''' checks any of the three against EmployeeInfo.
    ''' </summary>
    Private C_TANTOU As String
    Private C_TANTOU_ADDR As String
    ''' <summary>
    ''' C_REGDATE and C_DELDATE are independent: nothing keeps C_DELDATE after C_REGDATE, and
    ''' nothing sets C_DELDATE when C_DELETE changes.
    ''' </summary>
    Private C_REGDATE As DateTime
    Private C_DELDATE As DateTime
    Private C_SUPPORT_MAN As Decimal
    ''' <summary>
    ''' C_DELETE, C_ACTION, C_SHOW and C_CANEMAIL are Decimal rather than Boolean, so any number
    ''' fits; code that reads them must decide itself what values other than 0 and 1 mean.
    ''' </summary>
    Private C_DELETE As Decimal
    Private C_ACTION As Decimal
    Private C_SHOW As Decimal
    Private C_CANEMAIL As Decimal
    ''' <summary>
    ''' C_UPDATE is only stored; no setter in this class stamps it, so it changes only when a caller
    ''' assigns it.
    ''' </summary>
    Private C_UPDATE As DateTime
    ''' <summary>
    ''' WORDTYPE is a Decimal held with the row; it starts at 0 and is passed through unchecked like
    ''' the other codes.
    ''' </summary>
    Private WORDTYPE As Decimal
#End Region
#Region " プロパティ "
    ''' <summary>
    ''' Each property is a plain getter and setter over the field of the same name without the Pro
    ''' prefix, so a read returns exactly the last value written and a write has no side effects.
    ''' </summary>
    Public Property ProC_ID() As Decimal
        Get
            Return C_ID
        End Get
        Set(ByVal Value As Decimal)
            C_ID = Value
        End Set
    End Property
    Public Property ProC_KUBUN1() As Decimal
        Get
            Return C_KUBUN1
        End Get
        Set(ByVal Value As Decimal)
            C_KUBUN1 = Value
        End Set
    End Property
    Public Property ProC_KUBUN2() As Decimal
        Get
            Return C_KUBUN2
        End Get
        Set(ByVal Value As Decimal)
            C_KUBUN2 = Value
        End Set
    End Property
    Public Property ProC_KUBUN3() As Decimal
        Get
            Return C_KUBUN3
        End Get
        Set(ByVal Value As Decimal)
            C_KUBUN3 = Value
        End Set
    End Property
    Public Property ProC_BUNRUI1() As Decimal
        Get
            Return C_BUNRUI1
        End Get
        Set(ByVal Value As Decimal)
            C_BUNRUI1 = Value
        End Set
    End Property
    Public Property ProC_BUNRUI2() As Decimal
        Get
            Return C_BUNRUI2
        End Get
        Set(ByVal Value As Decimal)
            C_BUNRUI2 = Value
        End Set
    End Property
    Public Property ProC_BUNRUI3() As Decimal
        Get
            Return C_BUNRUI3
        End Get
        Set(ByVal Value As Decimal)
            C_BUNRUI3 = Value
        End Set
    End Property
    Public Property ProC_STATUS() As Decimal
        Get
            Return C_STATUS
        End Get
        Set(ByVal Value As Decimal)
            C_STATUS = Value
        End Set
    End Property
    Public Property ProC_NAME() As String
        Get
            Return C_NAME
        End Get
        Set(ByVal Value As String)
            C_NAME = Value
        End Set
    End Property
    Public Property ProC_NAME_KANA() As String
        Get
            Return C_NAME_KANA
        End Get
        Set(ByVal Value As String)
            C_NAME_KANA = Value
        End Set
    End Property
    Public Property ProC_POSTAL_CODE() As String
        Get
            Return C_POSTAL_CODE
        End Get
        Set(ByVal Value As String)
            C_POSTAL_CODE = Value
        End Set
    End Property
    Public Property ProC_ADDR() As String
        Get
            Return C_ADDR
        End Get
        Set(ByVal Value As String)
            C_ADDR = Value
        End Set
    End Property
    Public Property ProC_ADDR_KANA() As String
        Get
            Return C_ADDR_KANA
        End Get
        Set(ByVal Value As String)
            C_ADDR_KANA = Value
        End Set
    End Property
    Public Property ProC_PHONE() As String
        Get
            Return C_PHONE
        End Get
        Set(ByVal Value As String)
            C_PHONE = Value
        End Set
    End Property
    Public Property ProC_FAX() As String
        Get
            Return C_FAX
        End Get
        Set(ByVal Value As String)
            C_FAX = Value
        End Set
    End Property
    Public Property ProC_EMAIL() As String
        Get
            Return C_EMAIL
        End Get
        Set(ByVal Value As String)
            C_EMAIL = Value
        End Set
    End Property
    Public Property ProC_TANTOU() As String
        Get
            Return C_TANTOU
        End Get
        Set(ByVal Value As String)
            C_TANTOU = Value
        End Set
    End Property
    Public Property ProC_TANTOU_ADDR() As String
        Get
            Return C_TANTOU_ADDR
        End Get
        Set(ByVal Value As String)
            C_TANTOU_ADDR = Value
        End Set
    End Property
    ''' <summary>
    ''' A DateTime cannot be null; assigning Nothing here stores DateTime.MinValue, the same value
    ''' an unset field holds, so the two cases cannot be told apart.
    ''' </summary>
    Public Property ProC_REGDATE() As DateTime
        Get
            Return C_REGDATE
        End Get
        Set(ByVal Value As DateTime)
            C_REGDATE = Value
        End Set
    End Property
    Public Property ProC_DELDATE() As DateTime
        Get
            Return C_DELDATE
        End Get
        Set(ByVal Value As DateTime)
            C_DELDATE = Value
        End Set
    End Property
    Public Property ProC_SUPPORT_MAN() As Decimal
        Get
            Return C_SUPPORT_MAN
        End Get
        Set(ByVal Value As Decimal)
            C_SUPPORT_MAN = Value
        End Set
    End Property
    Public Property ProC_DELETE() As Decimal
        Get
            Return C_DELETE
        End Get
        Set(ByVal Value As Decimal)
            C_DELETE = Value
        End Set
    End Property
    Public Property ProC_ACTION() As Decimal
        Get
            Return C_ACTION
        End Get
        Set(ByVal Value As Decimal)
            C_ACTION = Value
        End Set
    End Property
    Public Property ProC_SHOW() As Decimal
        Get
            Return C_SHOW
        End Get
        Set(ByVal Value As Decimal)
            C_SHOW = Value
        End Set
    End Property
    Public Property ProC_CANEMAIL() As Decimal
        Get
            Return C_CANEMAIL
        End Get
        Set(ByVal Value As Decimal)
            C_CANEMAIL = Value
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
    Public Property ProWORDTYPE() As Decimal
        Get
            Return WORDTYPE
        End Get
        Set(ByVal Value As Decimal)
            WORDTYPE = Value
        End Set
    End Property
#End Region
End Class

''' <summary>
''' Holds one employee, a row of M_EMPLOYEE. AUTHORITY is a string of '0'/'1' flags, one
''' character per function, and PASSWORD maps to the PWD column.
''' </summary>
Public Class EmployeeInfo
#Region " 変数 "
    ''' <summary>
    ''' EMP_ID starts at 0 until set; the history classes hold their own EMPLOYEE Decimal and
    ''' EMPLOYEE_NAME text, and nothing in this document links them to this id.
    ''' </summary>
    Private EMP_ID As Decimal
    ''' <summary>
    ''' BELONG and STATUS are Decimal codes stored without any range check.
    ''' </summary>
    Private BELONG As Decimal
    Private EMP_NAME As String
    Private STATUS As Decimal
    ''' <summary>
    ''' E_MAIL and TEL are stored as typed; neither is validated or normalised here.
    ''' </summary>
    Private E_MAIL As String
    Private TEL As String
    ''' <summary>
    ''' AUTHORITY is kept exactly as assigned, with no check on its length or on characters other
    ''' than '0' and '1'. Code reading the n-th flag with Chars(n) must first make sure the string
    ''' is not Nothing and is longer than n; reading index 5 of "0101" throws.
    ''' </summary>
    Private AUTHORITY As String
    ''' <summary>
    ''' PWD holds whatever string the caller assigns, unchanged; the class does no transformation or
    ''' comparison on it.
    ''' </summary>
    Private PWD As String
    ''' <summary>
    ''' WORDTYPE starts at 0 and is passed through unchecked.
    ''' </summary>
    Private WORDTYPE As Decimal
    ''' <summary>
    ''' C_UPDATE is only stored; assigning other properties does not change it.
    ''' </summary>
    Private C_UPDATE As DateTime
#End Region
#Region " プロパティ "
    Public Property ProEMP_ID() As Decimal
        Get
            Return EMP_ID
        End Get
        Set(ByVal Value As Decimal)
            EMP_ID = Value
        End Set
    End Property
    Public Property ProBELONG() As Decimal
        Get
            Return BELONG
        End Get
        Set(ByVal Value As Decimal)
            BELONG = Value
        End Set
    End Property
    Public Property ProEMP_NAME() As String
        Get
            Return EMP_NAME
        End Get
        Set(ByVal Value As String)
            EMP_NAME = Value
        End Set
    End Property
    Public Property ProSTATUS() As Decimal
        Get
            Return STATUS
        End Get
        Set(ByVal Value As Decimal)
            STATUS = Value
        End Set
    End Property
    Public Property ProE_MAIL() As String
        Get
            Return E_MAIL
        End Get
        Set(ByVal Value As String)
            E_MAIL = Value
        End Set
    End Property
    Public Property ProTEL() As String
        Get
            Return TEL
        End Get
        Set(ByVal Value As String)
            TEL = Value
        End Set
    End Property
    Public Property ProAUTHORITY() As String
        Get
            Return AUTHORITY
        End Get
        Set(ByVal Value As String)
            AUTHORITY = Value
        End Set
    End Property
    Public Property ProPASSWORD() As String
        Get
            Return PWD
        End Get
        Set(ByVal Value As String)
            PWD = Value
        End Set
    End Property
    Public Property ProWORDTYPE() As Decimal
        Get
            Return WORDTYPE
        End Get
        Set(ByVal Value As Decimal)
            WORDTYPE = Value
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

''' <summary>
''' Holds one product, a row of M_PRODUCT. KAKE is the selling price over the list price as a
''' fraction, not a percent.
''' </summary>
Public Class ProductInfo
#Region " 変数 "
    ''' <summary>
    ''' ITEM_NO is a String, so codes keep their exact form; compare it as text, not as a number,
    ''' since "010" and "10" are different keys here.
    ''' </summary>
    Private ITEM_NO As String
    ''' <summary>
    ''' The three ITEM_CATEGORY levels are independent Decimals; nothing enforces that a lower level
    ''' belongs to the one above it.
    ''' </summary>
    Private ITEM_CATEGORY1 As Decimal
    Private ITEM_CATEGORY2 As Decimal
    Private ITEM_CATEGORY3 As Decimal
    Private ITEM_NAME As String
    ''' <summary>
    ''' GENKA, TEIKA and BAIKA are Double while SURYO, TANI and KAKE are Decimal; arithmetic mixing
    ''' them yields a Double and inherits binary rounding, since 0.1 as a Double is not exactly one
    ''' tenth.
    ''' </summary>
    Private GENKA As Double
    Private TEIKA As Double
    ''' <summary>
    ''' BAIKA is stored, not derived: with TEIKA 1000 and KAKE 0.8, ProBAIKA still reads whatever
    ''' was last assigned, not 800, until a caller sets it.
    ''' </summary>
    Private BAIKA As Double
    ''' <summary>
    ''' SURYO is a Decimal here, but ProSURYOU on a quotation or invoice line is a Double, so
    ''' copying a product into a line converts the quantity.
    ''' </summary>
    Private SURYO As Decimal
    ''' <summary>
    ''' TANI is a Decimal here, whereas the line class holds its unit as a String; copying between
    ''' them needs a conversion by the caller.
    ''' </summary>
    Private TANI As Decimal
    ''' <summary>
    ''' KAKE is a Decimal here but a Double on a line, so a value such as 0.85 becomes the nearest
    ''' Double when copied across.
    ''' </summary>
    Private KAKE As Decimal
    ''' <summary>
    ''' FRACTIONS and TAXUSE are Decimal codes held as given; the class applies no rounding and no
    ''' tax itself.
    ''' </summary>
    Private FRACTIONS As Decimal
    Private TAXUSE As Decimal
    ''' <summary>
    ''' UPDATE is only stored and is not refreshed when other properties change.
    ''' </summary>
    Private UPDATE As DateTime
#End Region
#Region " プロパティ "
    Public Property ProITEM_NO() As String
        Get
            Return ITEM_NO
        End Get
        Set(ByVal Value As String)
            ITEM_NO = Value
        End Set
    End Property
    Public Property ProITEM_CATEGORY1() As Decimal
        Get
            Return ITEM_CATEGORY1
        End Get
        Set(ByVal Value As Decimal)
            ITEM_CATEGORY1 = Value
        End Set
    End Property
    Public Property ProITEM_CATEGORY2() As Decimal
        Get
            Return ITEM_CATEGORY2
        End Get
        Set(ByVal Value As Decimal)
            ITEM_CATEGORY2 = Value
        End Set
    End Property
    Public Property ProITEM_CATEGORY3() As Decimal
        Get
            Return ITEM_CATEGORY3
        End Get
        Set(ByVal Value As Decimal)
            ITEM_CATEGORY3 = Value
        End Set
    End Property
    Public Property ProITEM_NAME() As String
        Get
            Return ITEM_NAME
        End Get
        Set(ByVal Value As String)
            ITEM_NAME = Value
        End Set
    End Property
    Public Property ProGENKA() As Double
        Get
            Return GENKA
        End Get
        Set(ByVal Value As Double)
            GENKA = Value
        End Set
    End Property
    Public Property ProTEIKA() As Double
        Get
            Return TEIKA
        End Get
        Set(ByVal Value As Double)
            TEIKA = Value
        End Set
    End Property
    Public Property ProBAIKA() As Double
        Get
            Return BAIKA
        End Get
        Set(ByVal Value As Double)
            BAIKA = Value
        End Set
    End Property
    Public Property ProSURYO() As Decimal
        Get
            Return SURYO
        End Get
        Set(ByVal Value As Decimal)
            SURYO = Value
        End Set
    End Property
    Public Property ProTANI() As Decimal
        Get
            Return TANI
        End Get
        Set(ByVal Value As Decimal)
            TANI = Value
        End Set
    End Property
    ''' <summary>
    ''' No range check: 0, negative values and values above 1 are all accepted as they are. Setting
    ''' ProKAKE does not recompute ProBAIKA, and setting ProBAIKA does not recompute ProKAKE.
    ''' </summary>
    Public Property ProKAKE() As Decimal
        Get
            Return KAKE
        End Get
        Set(ByVal Value As Decimal)
            KAKE = Value
        End Set
    End Property
    Public Property ProFRACTIONS() As Decimal
        Get
            Return FRACTIONS
        End Get
        Set(ByVal Value As Decimal)
            FRACTIONS = Value
        End Set
    End Property
    Public Property ProTAXUSE() As Decimal
        Get
            Return TAXUSE
        End Get
        Set(ByVal Value As Decimal)
            TAXUSE = Value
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

''' <summary>
''' Holds one sales-promotion history entry, a row of T_ACTION. The *_P_VAL, *_D_VAL and *_NAME
''' texts are only what the screen showed for the codes; they are not stored.
''' </summary>
Public Class ActionInfo
#Region " 変数 "
    ''' <summary>
    ''' LOG_ID starts at 0 until assigned; nothing in this class generates or checks it.
    ''' </summary>
    Private LOG_ID As Decimal
    ''' <summary>
    ''' C_ID is held as given, with no check that a customer with this id exists.
    ''' </summary>
    Private C_ID As Decimal
    ''' <summary>
    ''' SALES_ACT, RESPONSE and EMPLOYEE are Decimal codes; their texts sit in separate fields below
    ''' and are not refreshed when a code changes.
    ''' </summary>
    Private SALES_ACT As Decimal
    ''' <summary>
    ''' EVENT_ID is read and written through ProEVNET_ID, spelled as it stands; callers must use
    ''' that spelling to reach this field.
    ''' </summary>
    Private EVENT_ID As Decimal
    ''' <summary>
    ''' ACT_DATE is a full DateTime, so it carries a time of day as well as a date; testing two
    ''' entries for the same day needs .Date on both.
    ''' </summary>
    Private ACT_DATE As DateTime
    Private RESPONSE As Decimal
    Private EMPLOYEE As Decimal
    ''' <summary>
    ''' MEMOS is reached through ProMEMO; the field and the property are named differently.
    ''' </summary>
    Private MEMOS As String
    ''' <summary>
    ''' UPDATE is only stored; changing the code or text fields does not touch it.
    ''' </summary>
    Private UPDATE As DateTime
    ''' <summary>
    ''' The four display texts start as Nothing and are filled only by whoever assigns them, so code
    ''' showing them must handle Nothing.
    ''' </summary>
    Private SALES_ACT_P_VAL As String
    Private RESPONSE_D_VAL As String
    Private EVENT_NAME As String
    Private EMPLOYEE_NAME As String
#End Region
#Region " プロパティ "
    Public Property ProLOG_ID() As Decimal
        Get
            Return LOG_ID
        End Get
        Set(ByVal Value As Decimal)
            LOG_ID = Value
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
    Public Property ProSALES_ACT() As Decimal
        Get
            Return SALES_ACT
        End Get
        Set(ByVal Value As Decimal)
            SALES_ACT = Value
        End Set
    End Property
    Public Property ProEVNET_ID() As Decimal
        Get
            Return EVENT_ID
        End Get
        Set(ByVal Value As Decimal)
            EVENT_ID = Value
        End Set
    End Property
    Public Property ProACT_DATE() As DateTime
        Get
            Return ACT_DATE
        End Get
        Set(ByVal Value As DateTime)
            ACT_DATE = Value
        End Set
    End Property
    Public Property ProRESPONSE() As Decimal
        Get
            Return RESPONSE
        End Get
        Set(ByVal Value As Decimal)
            RESPONSE = Value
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
    Public Property ProMEMO() As String
        Get
            Return MEMOS
        End Get
        Set(ByVal Value As String)
            MEMOS = Value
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
    Public Property ProSALES_ACT_P_VAL() As String
        Get
            Return SALES_ACT_P_VAL
        End Get
        Set(ByVal Value As String)
            SALES_ACT_P_VAL = Value
        End Set
    End Property
    Public Property ProRESPONSE_D_VAL() As String
        Get
            Return RESPONSE_D_VAL
        End Get
        Set(ByVal Value As String)
            RESPONSE_D_VAL = Value
        End Set
    End Property
    ''' <summary>
    ''' ProEVNET_NAME backs EVENT_NAME, with the same spelling as ProEVNET_ID; DmeventInfo names its
    ''' matching property ProEVENT_NAME, so code copying between the two must map the names by hand.
    ''' </summary>
    Public Property ProEVNET_NAME() As String
        Get
            Return EVENT_NAME
        End Get
        Set(ByVal Value As String)
            EVENT_NAME = Value
        End Set
    End Property
    Public Property ProEMPLOYEE_NAME() As String
        Get
            Return EMPLOYEE_NAME
        End Get
        Set(ByVal Value As String)
            EMPLOYEE_NAME = Value
        End Set
    End Property
#End Region
End Class

''' <summary>
''' Holds one inquiry history entry, a row of T_CALL. SOLUTE is -1 when the inquiry is not solved.
''' The *_P_VAL and *_NAME texts are only what the screen showed for the codes; they are not stored.
''' </summary>
Public Class CallInfo
#Region " 変数 "
    ''' <summary>
    ''' LOG_ID starts at 0 and is held as given; nothing here assigns it.
    ''' </summary>
    Private LOG_ID As Decimal
    Private C_ID As Decimal
    ''' <summary>
    ''' CALL_KUBUN, CALL_VAL and RECV are Decimal codes, each with a text field below that is set
    ''' separately and can fall out of step with its code.
    ''' </summary>
    Private CALL_KUBUN As Decimal
    ''' <summary>
    ''' CALL_DATE and SOL_DATE are independent: nothing keeps SOL_DATE on or after CALL_DATE, and an
    ''' unset SOL_DATE reads DateTime.MinValue.
    ''' </summary>
    Private CALL_DATE As DateTime
    Private CALL_VAL As Decimal
    Private RECV As Decimal
    Private EMPLOYEE As Decimal
    ''' <summary>
    ''' MEMOS is reached through ProMEMO.
    ''' </summary>
    Private MEMOS As String
    ''' <summary>
    ''' A new CallInfo reads SOLUTE as 0, the Decimal default, not as -1; code that builds an
    ''' unsolved entry must assign -1 itself, or a test for -1 will miss that entry.
    ''' </summary>
    Private SOLUTE As Decimal
    ''' <summary>
    ''' Setting SOLUTE neither sets nor clears SOL_DATE; keeping the two consistent is up to the
    ''' caller.
    ''' </summary>
    Private SOL_DATE As DateTime
    Private UPDATE As DateTime
    Private CALL_KUBUN_P_VAL As String
    Private CALL_VAL_P_VAL As String
    Private RECV_P_VAL As String
    ''' <summary>
    ''' SOLUTE_P_VAL is not updated when ProSOLUTE changes, so after an entry's SOLUTE is changed,
    ''' both must be set if the text is shown.
    ''' </summary>
    Private SOLUTE_P_VAL As String
    ''' <summary>
    ''' EMPLOYEE_NAME is set apart from EMPLOYEE; changing the Decimal does not change the name.
    ''' </summary>
    Private EMPLOYEE_NAME As String
#End Region
#Region " プロパティ "
    Public Property ProLOG_ID() As Decimal
        Get
            Return LOG_ID
        End Get
        Set(ByVal Value As Decimal)
            LOG_ID = Value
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
    Public Property ProCALL_KUBUN() As Decimal
        Get
            Return CALL_KUBUN
        End Get
        Set(ByVal Value As Decimal)
            CALL_KUBUN = Value
        End Set
    End Property
    Public Property ProCALL_DATE() As DateTime
        Get
            Return CALL_DATE
        End Get
        Set(ByVal Value As DateTime)
            CALL_DATE = Value
        End Set
    End Property
    Public Property ProCALL_VAL() As Decimal
        Get
            Return CALL_VAL
        End Get
        Set(ByVal Value As Decimal)
            CALL_VAL = Value
        End Set
    End Property
    Public Property ProRECV() As Decimal
        Get
            Return RECV
        End Get
        Set(ByVal Value As Decimal)
            RECV = Value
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
    Public Property ProMEMO() As String
        Get
            Return MEMOS
        End Get
        Set(ByVal Value As String)
            MEMOS = Value
        End Set
    End Property
    Public Property ProSOLUTE() As Decimal
        Get
            Return SOLUTE
        End Get
        Set(ByVal Value As Decimal)
            SOLUTE = Value
        End Set
    End Property
    Public Property ProSOL_DATE() As DateTime
        Get
            Return SOL_DATE
        End Get
        Set(ByVal Value As DateTime)
            SOL_DATE = Value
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
    Public Property ProCALL_KUBUN_P_VAL() As String
        Get
            Return CALL_KUBUN_P_VAL
        End Get
        Set(ByVal Value As String)
            CALL_KUBUN_P_VAL = Value
        End Set
    End Property
    Public Property ProCALL_VAL_P_VAL() As String
        Get
            Return CALL_VAL_P_VAL
        End Get
        Set(ByVal Value As String)
            CALL_VAL_P_VAL = Value
        End Set
    End Property
    Public Property ProRECV_P_VAL() As String
        Get
            Return RECV_P_VAL
        End Get
        Set(ByVal Value As String)
            RECV_P_VAL = Value
        End Set
    End Property
    Public Property ProSOLUTE_P_VAL() As String
        Get
            Return SOLUTE_P_VAL
        End Get
        Set(ByVal Value As String)
            SOLUTE_P_VAL = Value
        End Set
    End Property
    Public Property ProEMPLOYEE_NAME() As String
        Get
            Return EMPLOYEE_NAME
        End Get
        Set(ByVal Value As String)
            EMPLOYEE_NAME = Value
        End Set
    End Property
#End Region
End Class

''' <summary>
''' Holds one visit history entry, a row of T_VISITLOG. The *_P_VAL and *_NAME texts are only what
''' the screen showed for the codes; they are not stored.
''' </summary>
Public Class VisitlogInfo
#Region " 変数 "
    ''' <summary>
    ''' LOG_ID and C_ID start at 0 and are held as given; nothing here assigns or checks them.
    ''' </summary>
    Private LOG_ID As Decimal
    Private C_ID As Decimal
    ''' <summary>
    ''' V_MOTIVE is a Decimal code whose text lives in V_MOTIVE_P_VAL; the two are set separately.
    ''' </summary>
    Private V_MOTIVE As Decimal
    ''' <summary>
    ''' V_DATE is a DateTime that carries a time of day; an unset one reads DateTime.MinValue.
    ''' </summary>
    Private V_DATE As DateTime
    ''' <summary>
    ''' V_MEMO is reached through ProV_MEMO, while ActionInfo, CallInfo, BusinesslogInfo and
    ''' DmeventInfo expose their memo as ProMEMO; code that handles these classes alike must allow
    ''' for this difference.
    ''' </summary>
    Private V_MEMO As String
    Private EMPLOYEE As Decimal
    ''' <summary>
    ''' UPDATE is only stored; other setters do not change it.
    ''' </summary>
    Private UPDATE As DateTime
    Private V_MOTIVE_P_VAL As String
    ''' <summary>
    ''' EMPLOYEE_NAME is separate text; nothing fills it from EMPLOYEE.
    ''' </summary>
    Private EMPLOYEE_NAME As String
#End Region
#Region " プロパティ "
    Public Property ProLOG_ID() As Decimal
        Get
            Return LOG_ID
        End Get
        Set(ByVal Value As Decimal)
            LOG_ID = Value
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
    Public Property ProV_MOTIVE() As Decimal
        Get
            Return V_MOTIVE
        End Get
        Set(ByVal Value As Decimal)
            V_MOTIVE = Value
        End Set
    End Property
    Public Property ProV_DATE() As DateTime
        Get
            Return V_DATE
        End Get
        Set(ByVal Value As DateTime)
            V_DATE = Value
        End Set
    End Property
    Public Property ProV_MEMO() As String
        Get
            Return V_MEMO
        End Get
        Set(ByVal Value As String)
            V_MEMO = Value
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
    Public Property ProUPDATE() As DateTime
        Get
            Return UPDATE
        End Get
        Set(ByVal Value As DateTime)
            UPDATE = Value
        End Set
    End Property
    Public Property ProV_MOTIVE_P_VAL() As String
        Get
            Return V_MOTIVE_P_VAL
        End Get
        Set(ByVal Value As String)
            V_MOTIVE_P_VAL = Value
        End Set
    End Property
    Public Property ProEMPLOYEE_NAME() As String
        Get
            Return EMPLOYEE_NAME
        End Get
        Set(ByVal Value As String)
            EMPLOYEE_NAME = Value
        End Set
    End Property
#End Region
End Class

''' <summary>
''' Holds one negotiation history entry, a row of T_BUSINESSLOG. The *_P_VAL and *_NAME texts are
''' only what the screen showed for the codes; they are not stored.
''' </summary>
Public Class BusinesslogInfo
#Region " 変数 "
    ''' <summary>
    ''' LOG_ID starts at 0 until assigned; nothing here generates it.
    ''' </summary>
    Private LOG_ID As Decimal
    Private C_ID As Decimal
    ''' <summary>
    ''' B_STATUS and B_JUCHU are Decimal codes; their texts in B_STATUS_P_VAL and B_JUCHU_P_VAL are
    ''' set separately and are not refreshed when a code changes.
    ''' </summary>
    Private B_STATUS As Decimal
    ''' <summary>
    ''' B_DATE is a DateTime that carries a time of day; an unset value reads DateTime.MinValue.
    ''' </summary>
    Private B_DATE As DateTime
    ''' <summary>
    ''' B_NAME is a text field of the entry itself, separate from EMPLOYEE_NAME; both start as
    ''' Nothing.
    ''' </summary>
    Private B_NAME As String
    ''' <summary>
    ''' B_MEMO is reached through ProMEMO, so the property name matches ActionInfo and CallInfo even
    ''' though the field name differs.
    ''' </summary>
    Private B_MEMO As String
    Private B_JUCHU As Decimal
    Private EMPLOYEE As Decimal
    Private UPDATE As DateTime
    Private B_STATUS_P_VAL As String
    Private B_JUCHU_P_VAL As String
    Private EMPLOYEE_NAME As String
#End Region
#Region " プロパティ "
    Public Property ProLOG_ID() As Decimal
        Get
            Return LOG_ID
        End Get
        Set(ByVal Value As Decimal)
            LOG_ID = Value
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
    Public Property ProB_STATUS() As Decimal
        Get
            Return B_STATUS
        End Get
        Set(ByVal Value As Decimal)
            B_STATUS = Value
        End Set
    End Property
    Public Property ProB_DATE() As DateTime
        Get
            Return B_DATE
        End Get
        Set(ByVal Value As DateTime)
            B_DATE = Value
        End Set
    End Property
    Public Property ProB_NAME() As String
        Get
            Return B_NAME
        End Get
        Set(ByVal Value As String)
            B_NAME = Value
        End Set
    End Property
    Public Property ProMEMO() As String
        Get
            Return B_MEMO
        End Get
        Set(ByVal Value As String)
            B_MEMO = Value
        End Set
    End Property
    Public Property ProB_JUCHU() As Decimal
        Get
            Return B_JUCHU
        End Get
        Set(ByVal Value As Decimal)
            B_JUCHU = Value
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
    Public Property ProUPDATE() As DateTime
        Get
            Return UPDATE
        End Get
        Set(ByVal Value As DateTime)
            UPDATE = Value
        End Set
    End Property
    Public Property ProB_STATUS_P_VAL() As String
        Get
            Return B_STATUS_P_VAL
        End Get
        Set(ByVal Value As String)
            B_STATUS_P_VAL = Value
        End Set
    End Property
    Public Property ProB_JUCHU_P_VAL() As String
        Get
            Return B_JUCHU_P_VAL
        End Get
        Set(ByVal Value As String)
            B_JUCHU_P_VAL = Value
        End Set
    End Property
    Public Property ProEMPLOYEE_NAME() As String
        Get
            Return EMPLOYEE_NAME
        End Get
        Set(ByVal Value As String)
            EMPLOYEE_NAME = Value
        End Set
    End Property
#End Region
End Class

''' <summary>
''' Holds one mailing event, a row of M_DMEVENT. EVENT_NOTICE is a code of property category 23.
''' </summary>
Public Class DmeventInfo
#Region " 変数 "
    ''' <summary>
    ''' EVENT_ID is reached through ProEVENT_ID here, whereas ActionInfo spells its matching
    ''' property ProEVNET_ID.
    ''' </summary>
    Private EVENT_ID As Decimal
    Private EVENT_NAME As String
    ''' <summary>
    ''' EVENT_NOTICE is held as a Decimal; nothing here checks that the value exists in that
    ''' category.
    ''' </summary>
    Private EVENT_NOTICE As Decimal
    ''' <summary>
    ''' EVENT_DATE is a DateTime; an unset value reads DateTime.MinValue, so an ascending sort by
    ''' date puts unset events first.
    ''' </summary>
    Private EVENT_DATE As DateTime
    ''' <summary>
    ''' MEMOS is reached through ProMEMO.
    ''' </summary>
    Private MEMOS As String
    ''' <summary>
    ''' UPDATE is only stored.
    ''' </summary>
    Private UPDATE As DateTime
#End Region
#Region " プロパティ "
    Public Property ProEVENT_ID() As Decimal
        Get
            Return EVENT_ID
        End Get
        Set(ByVal Value As Decimal)
            EVENT_ID = Value
        End Set
    End Property
    Public Property ProEVENT_NAME() As String
        Get
            Return EVENT_NAME
        End Get
        Set(ByVal Value As String)
            EVENT_NAME = Value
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
    Public Property ProEVENT_DATE() As DateTime
        Get
            Return EVENT_DATE
        End Get
        Set(ByVal Value As DateTime)
            EVENT_DATE = Value
        End Set
    End Property
    Public Property ProMEMO() As String
        Get
            Return MEMOS
        End Get
        Set(ByVal Value As String)
            MEMOS = Value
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

''' <summary>
''' Holds the header of one quotation, a row of T_MITSUMORI_H. The sums are kept as given; nothing
''' here recomputes them from the lines.
''' </summary>
Public Class Mitsumori_H_Info
#Region " 変数 "
    ''' <summary>
    ''' M_NO is the number quotation lines carry in their NO field; this class holds no collection
    ''' of lines, which live in separate mits_skyu_M_Info objects matched by that number.
    ''' </summary>
    Private M_NO As Decimal
    Private C_ID As Decimal
    ''' <summary>
    ''' M_NAME and NOUHIN are free text and start as Nothing.
    ''' </summary>
    Private M_NAME As String
    Private NOUHIN As String
    ''' <summary>
    ''' NOUHIN_DATE, M_CREDATE and M_YUKOUDATE are independent DateTimes; nothing keeps M_YUKOUDATE
    ''' after M_CREDATE, and any unset one reads DateTime.MinValue.
    ''' </summary>
    Private NOUHIN_DATE As DateTime
    ''' <summary>
    ''' SHIHARAI is a Decimal code held as given.
    ''' </summary>
    Private SHIHARAI As Decimal
    Private M_CREDATE As DateTime
    Private M_YUKOUDATE As DateTime
    ''' <summary>
    ''' SUM_TOTAL and SUM_TOTAL_TAXIN are Decimal while TAX_VAL is a Double; an expression such as
    ''' 1000D + 80.0 gives a Double, so under Option Strict On it must be narrowed with CDec before
    ''' it goes back into a Decimal property.
    ''' </summary>
    Private SUM_TOTAL As Decimal
    ''' <summary>
    ''' TAX is a Decimal and TAX_VAL a Double; the class keeps them side by side without relating
    ''' one to the other.
    ''' </summary>
    Private TAX As Decimal
    Private TAX_VAL As Double
    ''' <summary>
    ''' BIKOU is free text and starts as Nothing.
    ''' </summary>
    Private BIKOU As String
    ''' <summary>
    ''' C_UPDATE is only stored.
    ''' </summary>
    Private C_UPDATE As DateTime
    Private SUM_TOTAL_TAXIN As Decimal
    ''' <summary>
    ''' EMPLOYEE is a Decimal held as given; unlike the history classes, no name text comes with it
    ''' here.
    ''' </summary>
    Private EMPLOYEE As Decimal
#End Region
#Region " プロパティ "
    Public Property ProM_NO() As Decimal
        Get
            Return M_NO
        End Get
        Set(ByVal Value As Decimal)
            M_NO = Value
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
    Public Property ProM_NAME() As String
        Get
            Return M_NAME
        End Get
        Set(ByVal Value As String)
            M_NAME = Value
        End Set
    End Property
    Public Property ProNOUHIN() As String
        Get
            Return NOUHIN
        End Get
        Set(ByVal Value As String)
            NOUHIN = Value
        End Set
    End Property
    Public Property ProNOUHIN_DATE() As DateTime
        Get
            Return NOUHIN_DATE
        End Get
        Set(ByVal Value As DateTime)
            NOUHIN_DATE = Value
        End Set
    End Property
    Public Property ProSHIHARAI() As Decimal
        Get
            Return SHIHARAI
        End Get
        Set(ByVal Value As Decimal)
            SHIHARAI = Value
        End Set
    End Property
    Public Property ProM_CREDATE() As DateTime
        Get
            Return M_CREDATE
        End Get
        Set(ByVal Value As DateTime)
            M_CREDATE = Value
        End Set
    End Property
    Public Property ProM_YUKOUDATE() As DateTime
        Get
            Return M_YUKOUDATE
        End Get
        Set(ByVal Value As DateTime)
            M_YUKOUDATE = Value
        End Set
    End Property
    Public Property ProSUM_TOTAL() As Decimal
        Get
            Return SUM_TOTAL
        End Get
        Set(ByVal Value As Decimal)
            SUM_TOTAL = Value
        End Set
    End Property
    Public Property ProTAX() As Decimal
        Get
            Return TAX
        End Get
        Set(ByVal Value As Decimal)
            TAX = Value
        End Set
    End Property
    Public Property ProTAX_VAL() As Double
        Get
            Return TAX_VAL
        End Get
        Set(ByVal Value As Double)
            TAX_VAL = Value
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
    Public Property ProC_UPDATE() As DateTime
        Get
            Return C_UPDATE
        End Get
        Set(ByVal Value As DateTime)
            C_UPDATE = Value
        End Set
    End Property
    Public Property ProSUM_TOTAL_TAXIN() As Decimal
        Get
            Return SUM_TOTAL_TAXIN
        End Get
        Set(ByVal Value As Decimal)
            SUM_TOTAL_TAXIN = Value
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
#End Region
End Class

''' <summary>
''' Holds the header of one invoice, a row of T_SEIKYU_H. S_SHIHARAIDATEE maps to the
''' S_SHIHARAIDATE column. The sums are kept as given; nothing here recomputes them from the lines.
''' </summary>
Public Class Seikyu_H_Info
#Region " 変数 "
    ''' <summary>
    ''' S_NO is the number invoice lines carry in their NO field; the lines are separate
    ''' mits_skyu_M_Info objects.
    ''' </summary>
    Private S_NO As Decimal
    Private C_ID As Decimal
    Private S_NAME As String
    ''' <summary>
    ''' S_DATE and S_SHIHARAIDATE are independent: nothing keeps the second on or after the first,
    ''' and an unset one reads DateTime.MinValue.
    ''' </summary>
    Private S_DATE As DateTime
    Private S_SHIHARAIDATE As DateTime
    Private SHIHARAI As Decimal
    Private SUM_TOTAL As Decimal
    Private TAX As Decimal
    ''' <summary>
    ''' TAX_VAL is a Double beside Decimal sums, as in Mitsumori_H_Info; mixed arithmetic yields a
    ''' Double that must be narrowed with CDec under Option Strict On before it is stored in a
    ''' Decimal property.
    ''' </summary>
    Private TAX_VAL As Double
    ''' <summary>
    ''' EMPLOYEE is a Decimal with no name text beside it.
    ''' </summary>
    Private EMPLOYEE As Decimal
    ''' <summary>
    ''' SATES is a Decimal code, held as given with no range check.
    ''' </summary>
    Private SATES As Decimal
    Private BIKOU As String
    Private C_UPDATE As DateTime
    ''' <summary>
    ''' Nothing relates SUM_TOTAL_TAXIN to SUM_TOTAL, TAX or TAX_VAL: after ProSUM_TOTAL is set to
    ''' 1000 on a new instance, this still reads 0 until it is assigned.
    ''' </summary>
    Private SUM_TOTAL_TAXIN As Decimal
#End Region
#Region " プロパティ "
    Public Property ProS_NO() As Decimal
        Get
            Return S_NO
        End Get
        Set(ByVal Value As Decimal)
            S_NO = Value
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
    Public Property ProS_NAME() As String
        Get
            Return S_NAME
        End Get
        Set(ByVal Value As String)
            S_NAME = Value
        End Set
    End Property
    Public Property ProS_DATE() As DateTime
        Get
            Return S_DATE
        End Get
        Set(ByVal Value As DateTime)
            S_DATE = Value
        End Set
    End Property
    Public Property ProS_SHIHARAIDATEE() As DateTime
        Get
            Return S_SHIHARAIDATE
        End Get
        Set(ByVal Value As DateTime)
            S_SHIHARAIDATE = Value
        End Set
    End Property
    Public Property ProSHIHARAI() As Decimal
        Get
            Return SHIHARAI
        End Get
        Set(ByVal Value As Decimal)
            SHIHARAI = Value
        End Set
    End Property
    Public Property ProSUM_TOTAL() As Decimal
        Get
            Return SUM_TOTAL
        End Get
        Set(ByVal Value As Decimal)
            SUM_TOTAL = Value
        End Set
    End Property
    Public Property ProTAX() As Decimal
        Get
            Return TAX
        End Get
        Set(ByVal Value As Decimal)
            TAX = Value
        End Set
    End Property
    Public Property ProTAX_VAL() As Double
        Get
            Return TAX_VAL
        End Get
        Set(ByVal Value As Double)
            TAX_VAL = Value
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
    Public Property ProSATES() As Decimal
        Get
            Return SATES
        End Get
        Set(ByVal Value As Decimal)
            SATES = Value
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
    Public Property ProC_UPDATE() As DateTime
        Get
            Return C_UPDATE
        End Get
        Set(ByVal Value As DateTime)
            C_UPDATE = Value
        End Set
    End Property
    Public Property ProSUM_TOTAL_TAXIN() As Decimal
        Get
            Return SUM_TOTAL_TAXIN
        End Get
        Set(ByVal Value As Decimal)
            SUM_TOTAL_TAXIN = Value
        End Set
    End Property
#End Region
End Class

''' <summary>
''' Holds one line of a quotation or an invoice, a row of T_MITSUMORI_M or T_SEIKYU_M. NO is the
''' M_NO or S_NO of its header, and TANI is the unit as text.
''' </summary>
Public Class mits_skyu_M_Info
#Region " 変数 "
    ''' <summary>
    ''' Every line of one header shares the same NO, and nothing here records whether that header is
    ''' a quotation or an invoice, so the caller must know which table the line belongs to.
    ''' </summary>
    Private NO As Decimal
    ''' <summary>
    ''' DISP_NO is a Decimal held as given; nothing here numbers lines or stops two lines of one
    ''' header from having the same DISP_NO.
    ''' </summary>
    Private DISP_NO As Decimal
    ''' <summary>
    ''' ITEM_ID is a String like ProductInfo's ITEM_NO, so an item number copies across without
    ''' conversion; ITEM_NAME is copied text and does not follow later changes to the product.
    ''' </summary>
    Private ITEM_ID As String
    Private ITEM_NAME As String
    ''' <summary>
    ''' MEMO1 and MEMO2 are two free-text fields, each starting as Nothing.
    ''' </summary>
    Private MEMO1 As String
    Private MEMO2 As String
    ''' <summary>
    ''' SALES_KUBUN is a Decimal code held as given.
    ''' </summary>
    Private SALES_KUBUN As Decimal
    ''' <summary>
    ''' GENKA, TEIKA and BAIKA are Double, as in ProductInfo, so prices copy from a product without
    ''' conversion.
    ''' </summary>
    Private GENKA As Double
    Private TEIKA As Double
    Private BAIKA As Double
    ''' <summary>
    ''' SURYOU is a Double, so fractional quantities fit, but sums over many lines can pick up
    ''' binary rounding; 0.1 added ten times is not exactly 1.
    ''' </summary>
    Private SURYOU As Double
    Private TANI As String
    ''' <summary>
    ''' KAKE is a Double here but a Decimal in ProductInfo; Decimal widens to Double, so copying
    ''' from a product needs no explicit conversion, but the reverse direction does under Option
    ''' Strict On.
    ''' </summary>
    Private KAKE As Double
    ''' <summary>
    ''' TOTAL is stored, not computed: with BAIKA 500 and SURYOU 3, ProTOTAL still reads 0 on a new
    ''' instance until a caller assigns 1500.
    ''' </summary>
    Private TOTAL As Double
    ''' <summary>
    ''' C_UPDATE is only stored.
    ''' </summary>
    Private C_UPDATE As DateTime
#End Region
#Region " プロパティ "
    Public Property ProNO() As Decimal
        Get
            Return NO
        End Get
        Set(ByVal Value As Decimal)
            NO = Value
        End Set
    End Property
    Public Property ProDISP_NO() As Decimal
        Get
            Return DISP_NO
        End Get
        Set(ByVal Value As Decimal)
            DISP_NO = Value
        End Set
    End Property
    Public Property ProITEM_ID() As String
        Get
            Return ITEM_ID
        End Get
        Set(ByVal Value As String)
            ITEM_ID = Value
        End Set
    End Property
    Public Property ProITEM_NAME() As String
        Get
            Return ITEM_NAME
        End Get
        Set(ByVal Value As String)
            ITEM_NAME = Value
        End Set
    End Property
    Public Property ProMEMO1() As String
        Get
            Return MEMO1
        End Get
        Set(ByVal Value As String)
            MEMO1 = Value
        End Set
    End Property
    Public Property ProMEMO2() As String
        Get
            Return MEMO2
        End Get
        Set(ByVal Value As String)
            MEMO2 = Value
        End Set
    End Property
    Public Property ProSALES_KUBUN() As Decimal
        Get
            Return SALES_KUBUN
        End Get
        Set(ByVal Value As Decimal)
            SALES_KUBUN = Value
        End Set
    End Property
    Public Property ProGENKA() As Double
        Get
            Return GENKA
        End Get
        Set(ByVal Value As Double)
            GENKA = Value
        End Set
    End Property
    Public Property ProTEIKA() As Double
        Get
            Return TEIKA
        End Get
        Set(ByVal Value As Double)
            TEIKA = Value
        End Set
    End Property
    Public Property ProBAIKA() As Double
        Get
            Return BAIKA
        End Get
        Set(ByVal Value As Double)
            BAIKA = Value
        End Set
    End Property
    Public Property ProSURYOU() As Double
        Get
            Return SURYOU
        End Get
        Set(ByVal Value As Double)
            SURYOU = Value
        End Set
    End Property
    Public Property ProTANI() As String
        Get
            Return TANI
        End Get
        Set(ByVal Value As String)
            TANI = Value
        End Set
    End Property
    Public Property ProKAKE() As Double
        Get
            Return KAKE
        End Get
        Set(ByVal Value As Double)
            KAKE = Value
        End Set
    End Property
    Public Property ProTOTAL() As Double
        Get
            Return TOTAL
        End Get
        Set(ByVal Value As Double)
            TOTAL = Value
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

''' <summary>
''' Holds one point of an analysis chart: the value, its label, and where it is drawn.
''' </summary>
Public Class AnalyInfo
#Region " 変数 "
    ''' <summary>
    ''' AnaValue is a Double with no range check; negative values and NaN are stored as given.
    ''' </summary>
    Private AnaValue As Double
    ''' <summary>
    ''' AnaText starts as Nothing, so code that draws the label must handle an unset text.
    ''' </summary>
    Private AnaText As String
    ''' <summary>
    ''' DrawPt holds the default Point, with X and Y both 0, until it is assigned.
    ''' </summary>
    Private DrawPt As Point
#End Region
#Region " プロパティ "
    ''' <summary>
    ''' ProValue and ProText are independent; setting the value does not reformat the label text.
    ''' </summary>
    Public Property ProValue() As Double
        Get
            Return AnaValue
        End Get
        Set(ByVal Value As Double)
            AnaValue = Value
        End Set
    End Property
    Public Property ProText() As String
        Get
            Return AnaText
        End Get
        Set(ByVal Value As String)
            AnaText = Value
        End Set
    End Property
    ''' <summary>
    ''' Point is a structure, so ProDrawPt returns a copy; VB rejects ProDrawPt.X = 5 as an
    ''' assignment to a value, so a point is moved by assigning a whole new Point.
    ''' </summary>
    Public Property ProDrawPt() As Point
        Get
            Return DrawPt
        End Get
        Set(ByVal Value As Point)
            DrawPt = Value
        End Set
    End Property
#End Region
End Class
