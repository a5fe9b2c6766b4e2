Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>Search criteria of a Retrieve; empty criteria ask for every row.</summary>
    Public Class Criteria
    End Class

    Public Class HospitalDto
        Public Property HospitalDecimal As Integer
    End Class

    Public Class HospitalSettingsDto
    End Class

    ''' <summary>
    ''' Flags of what the signed-in user may do on a screen.
    ''' </summary>
    Public Class UserRightsDto
        Public Property Edit As Boolean
        Public Property Delete As Boolean
        Public Property Print As Boolean
    End Class

    ''' <summary>A bill refund: the master row, or (with the item fields) one of its detail rows.</summary>
    Public Class BillRefundDto
        Public Property BL_CODE As String
        Public Property RFC_CACR As String
        ''' <summary>
        ''' The key of a refund: built by GetReceiptRefundslNo on save, and used to find the refund
        ''' when cancelling.
        ''' </summary>
        Public Property RFC_SLNO As String
        Public Property RPC_SLNO As String
        Public Property CN_CODE As String
        Public Property RFN_GROAMT As Decimal
        Public Property RFN_DISAMT As Decimal
        Public Property RFN_NETAMT As Decimal
        Public Property RFC_FINYEAR As String
        Public Property RFC_PATIENT As String
        ''' <summary>
        ''' "C" marks a cancelled refund; every query here treats other values as live.
        ''' </summary>
        Public Property RFC_CANCEL As String
        Public Property US_CODE As String
        ''' <summary>
        ''' Stored as text but must parse as an Integer, since the save passes it through CInt for
        ''' the refund_no upsert.
        ''' </summary>
        Public Property RF_NO As String
        Public Property RFD_DATE As Date
        Public Property RFC_COLLPRINT As String
        Public Property RPN_RTTOTDEDUCT As Decimal
        Public Property RPN_RTTOTCOPAYMENT As Decimal
        Public Property RPN_RTPTPAYABLE As Decimal
        Public Property RPN_RTCREDIT As Decimal
        Public Property RFN_CASH As Decimal
        Public Property RFN_CHEQUE As Decimal
        Public Property RFC_CHQNO As String
        ''' <summary>
        ''' Left at Date.MinValue when there is no cheque, so the save stores NULL.
        ''' </summary>
        Public Property RFD_CHQDATE As Date
        Public Property RFC_ACCNO As String
        Public Property RFC_BANKNAME As String
        Public Property RFN_CARD As Decimal
        Public Property RFC_CARDNO As String
        Public Property RFC_CARDNAME As String
        Public Property RFD_EXPDATE As Date
        Public Property RFC_CU_CODE As String
        Public Property RFC_PATPAYONLY As String
        Public Property RPC_CONSOLIDATE As String
        Public Property MH_CODE As String
        Public Property RFC_MACHINE As String
        Public Property RFC_OSUSER As String
        Public Property RFC_MODULE As String
        ''' <summary>
        ''' Must not be Nothing on save, because Replace is called on it before the insert.
        ''' </summary>
        Public Property RFC_REMARKS As String
        Public Property RFD_RETDATE As Date
        Public Property RFC_RETUSCODE As String
        Public Property RFC_RETCNCODE As String
        Public Property RPN_RTACTCREDIT As Decimal
        ''' <summary>
        ''' The master's tax totals carry the "Mast" suffix to keep them apart from the detail row's
        ''' RFN_TOTTAX fields.
        ''' </summary>
        Public Property RFN_TOTTAXMast As Double
        Public Property RFN_TOTTAXCHMast As Double
        Public Property RFN_TOTTAXCRMast As Double
        Public Property RFC_TAXONNET As String
        Public Property PT_NO As String
        Public Property Rfc_Banktranstype As String
        Public Property Bp_Code As String
        Public Property Bkc_Code As String
        Public Property Sw_Code As String
        Public Property RFN_TAXSPLIT1 As Double
        Public Property RFN_TAXSPLIT2 As Double
        Public Property RFN_TAXSPLIT1CH As Double
        Public Property RFN_TAXSPLIT2CH As Double
        Public Property RFN_TAXSPLIT1CR As Double
        Public Property RFN_TAXSPLIT2CR As Double
        ''' <summary>
        ''' Used only when cancelling, and must not be Nothing then, because Replace is called on
        ''' it.
        ''' </summary>
        Public Property RFC_CANREMARKS As String
        Public Property BMC_CANUSCODE As String
        ' Detail row
        Public Property RPN_GROAMT As Decimal
        ''' <summary>
        ''' The item's number within its bill; refund rows match bill_detl rows by serial and this
        ''' number.
        ''' </summary>
        Public Property RPC_CNT As Integer
        Public Property RPC_CODE As String
        Public Property DO_CODE As String
        Public Property PD_CODE As String
        Public Property RPN_DISPER As Decimal
        Public Property RPN_DISAMT As Decimal
        Public Property RPN_NETAMT As Decimal
        ''' <summary>
        ''' "Y" marks an item under the insurance scheme, whose patient part is its deduction plus
        ''' its co-payment.
        ''' </summary>
        Public Property RPC_SCHEME As String
        ''' <summary>
        ''' The deduction returned for this item; GetItemDetails sums these per item to work out
        ''' what is still refundable.
        ''' </summary>
        Public Property RPN_RTDEDUCT As Decimal
        Public Property RPN_RTCOPAYMENT As Decimal
        Public Property RFC_TAXCODE As String
        Public Property RFN_TAXPER As Double
        Public Property RFN_TOTTAX As Double
        Public Property RFN_TOTTAXCH As Double
        Public Property RFN_TOTTAXCR As Double
        Public Property RFN_TAXSPLITPER As Double
    End Class
End Namespace
