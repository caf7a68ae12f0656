' Plain data carriers for discharge billing with no logic of their own. Every member is an
' auto-implemented property, so values are stored and returned exactly as set. DischargebillDto is
' the root and holds its detail lines and advance receipts as nested lists. RoomRentdetlDto and
' BillEditDto are not referenced by it. Nearly every amount, percentage and flag is typed String,
' so parsing, rounding and validation happen wherever these objects are filled or read. Members
' typed Date are value types, so an unset one holds Date.MinValue rather than Nothing.
Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>The discharge bill master: one row of the bill master table, its detail lines, advances and lock-trace fields.</summary>
    Public Class DischargebillDto
        Public Property CN_CODE As String
        Public Property CU_CODE As String
        ''' <summary>
        ''' The list is created empty when the object is constructed, so callers can Add without a
        ''' null check. The setter can still assign Nothing, after which Add throws
        ''' NullReferenceException.
        ''' </summary>
        Public Property disbillAdvance As New List(Of DisbillAdvanceDto)
        ''' <summary>
        ''' Built the same way as disbillAdvance. Nothing in this class fills the lines from the
        ''' master's own fields, so the code that creates each line must set its copies of the
        ''' shared values.
        ''' </summary>
        Public Property disbilldetlist As New List(Of DischargebilldetlDto)
        Public Property DM_NO As String
        Public Property DMC_ADDRESS As String
        Public Property DMC_ADMITTYPCODE As String
        Public Property DMC_ADMITTYPE As String
        Public Property DMC_CACR As String
        Public Property DMC_CANCEL As String
        Public Property DMC_COPAYDED_CUCODE As String
        Public Property DMC_COPAYDED_INSSLNO As String
        Public Property DMC_COPAYDED_SPLIT As String
        Public Property DMC_CRCODE As String
        Public Property DMC_DACODE As String
        Public Property DMC_DESC As String
        Public Property DMC_DISDETLS As String
        Public Property DMC_EMPCODE As String
        Public Property DMC_FINYEAR As String
        Public Property DMC_INHOUSE As String
        Public Property DMC_INSCLAIM As String
        Public Property DMC_MULTICREDITDISBILL As String
        Public Property DMC_NAME As String
        Public Property DMC_PATIENT As String
        Public Property DMC_PRINT As String
        Public Property DMC_PRINTCOPY As String
        Public Property DMC_REF As String
        Public Property DMC_SENDFORAPPROVAL As String
        Public Property DMC_SLNO As String
        Public Property DMC_STAFFCREDIT As String
        Public Property DMC_TYPE As String
        Public Property DMC_WESTBILL As String
        ''' <summary>
        ''' DMD_DATE and DMD_FROM are Date, but DMD_UPTO is String. No date parsing or range check
        ''' applies to the end of the period here, and comparing it with DMD_FROM needs a conversion
        ''' first.
        ''' </summary>
        Public Property DMD_DATE As Date
        Public Property DMD_FROM As Date
        Public Property DMD_UPTO As String
        ''' <summary>
        ''' The DMN_ amounts are strings, so an empty or non-numeric value passes through unchanged.
        ''' Adding two of them with + concatenates in VB. For example, DMN_ROOM "1200" + DMN_NURSING
        ''' "300" gives "1200300", not 1500, so each value must be converted before summing.
        ''' </summary>
        Public Property DMN_ADVANCE As String
        Public Property DMN_ADVANCECH As String
        Public Property DMN_ADVANCECR As String
        Public Property DMN_CESSCH As String
        Public Property DMN_CESSCR As String
        Public Property DMN_COPAYDED_CREDIT As String
        Public Property DMN_CREDIT As String
        Public Property DMN_DISCOUNT As String
        Public Property DMN_EDCESSTAX As String
        Public Property DMN_EDCESSTAXPER As String
        Public Property DMN_EXRATE As String
        Public Property DMN_FINALCESSCR As String
        Public Property DMN_FINALCREDIT As String
        Public Property DMN_FINALPTPAYABLE As String
        Public Property DMN_FINALSALESTAXCR As String
        Public Property DMN_GROSS As String
        Public Property DMN_NETAMT As String
        Public Property DMN_NURSING As String
        Public Property DMN_OTHER As String
        Public Property DMN_PACKAGEADJAMT As String
        Public Property DMN_PACKAGEAMT As String
        Public Property DMN_PART As String
        Public Property DMN_PTPAYABLE As String
        Public Property DMN_RECVD As String
        Public Property DMN_ROOM As String
        Public Property DMN_SALESTAXCH As String
        Public Property DMN_SALESTAXCR As String
        Public Property DMN_SERVICE As String
        Public Property DMN_SERVICEAPPAMT As String
        Public Property DMN_SERVICETAX As String
        Public Property DMN_SERVICETAXPER As String
        Public Property DMN_SHEDCESSTAX As String
        Public Property DMN_SHEDCESSTAXPER As String
        Public Property DMN_SURGERY As String
        Public Property DMN_TAXSPLIT1 As String
        Public Property DMN_TAXSPLIT1CH As String
        Public Property DMN_TAXSPLIT1CR As String
        Public Property DMN_TAXSPLIT2 As String
        Public Property DMN_TAXSPLIT2CH As String
        Public Property DMN_TAXSPLIT2CR As String
        Public Property DMN_TMPADV As String
        Public Property DMN_VISIT As String
        Public Property DO_CODE As String
        Public Property EC_CODE As String
        Public Property IP_NO As String
        Public Property IPC_INSPPROVALCODE As String
        Public Property MH_CODE As String
        Public Property PK_CODE As String
        Public Property PT_NO As String
        Public Property RPN_TOTCOPAYMENT As String
        Public Property RS_CODE As String
        Public Property SC_CODE As String
        ''' <summary>
        ''' Starts as an empty list of plain strings. List(Of String) accepts duplicates, so the
        ''' same serial number can appear twice unless the filler checks for it.
        ''' </summary>
        Public Property SR_SLNOlist As New List(Of String)
        ''' <summary>
        ''' The Trc_ members and Trn_Orasid are separate from the bill amounts. This class sets none
        ''' of them, so each stays Nothing until assigned.
        ''' </summary>
        Public Property Trc_Eduscode As String
        Public Property Trc_Machine As String
        Public Property Trc_Module As String
        Public Property Trc_Oraserial As String
        Public Property Trc_Osuser As String
        Public Property Trc_Pkslno As String
        Public Property Trc_Screen As String
        Public Property Trn_Orasid As String
        Public Property US_CODE As String
    End Class

    ''' <summary>One line of a discharge bill: a charge category with its patient and credit shares.</summary>
    Public Class DischargebilldetlDto
        ''' <summary>
        ''' These five members have the same names as properties on DischargebillDto. They are
        ''' independent copies, so a line keeps its values even if the master's are changed later.
        ''' </summary>
        Public Property DM_NO As String
        Public Property DMC_CACR As String
        Public Property DMC_SLNO As String
        Public Property DMD_DATE As Date
        Public Property DSC_CANCEL As String
        Public Property DSC_DESC As String
        Public Property DSC_MHCODE As String
        Public Property DSC_PATIENT As String
        Public Property DSN_COPAYTAXCH As String
        Public Property DSN_DISCOUNT As String
        Public Property DSN_DSPER As String
        Public Property DSN_INSCESS As String
        Public Property DSN_INSSALETAX As String
        Public Property DSN_NONINSCESS As String
        Public Property DSN_NONINSSALETAX As String
        Public Property DSN_NOTINSURED As String
        Public Property DSN_NURSING As String
        Public Property DSN_OTHER As String
        Public Property DSN_PACKAGEADJAMT As String
        Public Property DSN_PACKAGEAMT As String
        ''' <summary>
        ''' Like the master, every line amount is a string, so totals across disbilldetlist need an
        ''' explicit numeric conversion per line.
        ''' </summary>
        Public Property DSN_PTPAYABLE As String
        Public Property DSN_RETDIS As String
        Public Property DSN_RETGROSS As String
        Public Property DSN_ROOM As String
        Public Property DSN_SERVICE As String
        Public Property DSN_SERVICEAPPAMT As String
        Public Property DSN_SURGERY As String
        Public Property DSN_TAXSPLIT1CH As String
        Public Property DSN_TAXSPLIT1CR As String
        Public Property DSN_TAXSPLIT2CH As String
        Public Property DSN_TAXSPLIT2CR As String
        Public Property DSN_TOTTAX As String
        Public Property DSN_VISIT As String
        Public Property PC_CODE As String
        Public Property PK_CODE As String
        Public Property PK_REMARKS As String
        Public Property PK_STATUS As String
        Public Property RPN_COPAYMENT As String
    End Class

    ''' <summary>An advance receipt settled against a discharge bill.</summary>
    Public Class DisbillAdvanceDto
        ''' <summary>
        ''' AR_SLNO and OAC_AMOUNT are strings, so matching an advance to a receipt by AR_SLNO
        ''' compares text. "0012" and "12" are not equal.
        ''' </summary>
        Public Property AR_SLNO As String
        Public Property OAC_AMOUNT As String
        ''' <summary>
        ''' OAC_CANCEL is a plain string with no fixed set of values enforced here. Any code that
        ''' skips cancelled advances decides which text counts as cancelled.
        ''' </summary>
        Public Property OAC_CANCEL As String
        Public Property OAC_MHCODE As String
    End Class

    ''' <summary>One room-rent line of a stay (or of one of its rent components) with its days, rates and tax shares.</summary>
    Public Class RoomRentdetlDto
        Public Property actvityid As String
        Public Property bdcode As String
        Public Property copayamt As String
        Public Property coperc As String
        Public Property cptcode As String
        ''' <summary>
        ''' The day counts days, drndays and nursdays are strings, while stdate, enddate and
        ''' dischargeDate are Date. The counts are not derived from the dates in this class, so a
        ''' stay shows whatever number the filler wrote.
        ''' </summary>
        Public Property days As String
        Public Property dccode As String
        Public Property disamt As String
        Public Property dischargeDate As Date
        Public Property discountperc As String
        Public Property dmccacr As String
        Public Property dmccancel As String
        Public Property docshperc As String
        Public Property drndays As String
        Public Property drslno As String
        Public Property drsPackage As String
        Public Property enddate As Date
        Public Property hospitalamt As String
        Public Property hourrate As String
        Public Property insinfo As String
        Public Property ipno As String
        Public Property mhcode As String
        Public Property minhourtaken As String
        Public Property modifier As String
        Public Property netamt As String
        Public Property nursamt As String
        Public Property nursdays As String
        Public Property occupBy As String
        Public Property order As String
        Public Property pccode As String
        Public Property pcode As String
        Public Property pkcode As String
        Public Property rccode As String
        Public Property rdnamount As String
        Public Property remarks As String
        ''' <summary>
        ''' With Option Strict Off, "1000" * "5" converts both strings to Double and yields 5000,
        ''' unlike + on strings. The conversion follows the current culture, so a value such as
        ''' "1.000" can read differently under a comma-decimal culture.
        ''' </summary>
        Public Property rent As String
        Public Property rentsharetype As String
        Public Property rmcoccupby As String
        Public Property rmslno As String
        Public Property rpcscheme As String
        Public Property rtcode As String
        Public Property stdate As Date
        ''' <summary>
        ''' The Tax group keeps its capitalised names beside the lower-case members. Each of its
        ''' values is still a string, with the same conversion rules as rent.
        ''' </summary>
        Public Property Taxcode As String
        Public Property Taxonnet As String
        Public Property Taxper As String
        Public Property Taxsplit1 As String
        Public Property Taxsplit1ch As String
        Public Property Taxsplit1cr As String
        Public Property Taxsplit2 As String
        Public Property Taxsplit2ch As String
        Public Property Taxsplit2cr As String
        Public Property Taxsplitper As String
        Public Property Tottax As String
        Public Property Tottaxch As String
        Public Property Tottaxcr As String
    End Class

    ''' <summary>A lab bill being corrected from the discharge bill, with its edited lines in billEditDtoList.</summary>
    Public Class BillEditDto
        ''' <summary>
        ''' BillEditDto nests itself: billEditDtoList holds BillEditDto items. Each of those creates
        ''' its own empty list, so one type serves both the bill and its lines. A recursive walk has
        ''' no depth limit here, and a list that contains its own owner would recurse without end.
        ''' </summary>
        Public Property APC_BEFORE As String
        Public Property billEditDtoList As New List(Of BillEditDto)
        Public Property BMC_RECEDITED As String
        Public Property BMC_SLNO As String
        ''' <summary>
        ''' The BMN_ amounts are strings like those in the other classes, so BMN_GROAMT minus
        ''' BMN_DISAMT, for example "500" and "50", needs conversion to give 450.
        ''' </summary>
        Public Property BMN_COLLECTED As String
        Public Property BMN_CREDIT As String
        Public Property BMN_DISAMT As String
        Public Property BMN_DISPER As String
        Public Property BMN_GROAMT As String
        Public Property BMN_NETAMT As String
        Public Property MH_CODE As String
        Public Property Pt_no As String
        Public Property RPN_COPAYMENT As String
        Public Property RPN_PTPAYABLE As String
        Public Property RPN_TOTCOPAYMENT As String
        ''' <summary>
        ''' UserCode is a plain string with no check in this class. An empty or Nothing value is
        ''' stored as given.
        ''' </summary>
        Public Property UserCode As String
    End Class

End Namespace
