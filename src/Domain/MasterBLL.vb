Imports System.Web
Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain
    Friend Module SignedIn
        ''' <summary>The hospital of the signed-in user, for the members that take no hospital.</summary>
        Function HoCode() As String
            ' HttpContext.Current is Nothing outside a request, so this throws there. OPRefundBLL
            ' uses it to scope its queries to the session's hospital, because those methods take
            ' no hospital argument.
            Return CStr(HttpContext.Current.Session("HoCode"))
        End Function
    End Module

    Public Class SettingsBLL
        Public Function GetHospitalSettings() As HospitalSettingsDto
            ' No query runs here. Callers get a new HospitalSettingsDto holding whatever its
            ' constructor sets.
            Return New HospitalSettingsDto
        End Function
    End Class

    Public Class HospitalBLL
        ''' <summary>
        ''' Gives one dto per hospital row, in mh_code order, and fills only HospitalDecimal from
        ''' mhn_decimal.
        ''' </summary>
        Public Function Retrieve(ByVal crit As Criteria) As List(Of HospitalDto)
            Dim list As New List(Of HospitalDto)
            For Each row As DataRow In DataAccess.Query("SELECT mhn_decimal FROM hospital ORDER BY mh_code").Rows
                ' CInt throws on DBNull, so one hospital with a null mhn_decimal makes the whole
                ' call fail.
                list.Add(New HospitalDto With {.HospitalDecimal = CInt(row("mhn_decimal"))})
            Next
            Return list
        End Function

        Public Function GetTaxSettings(ByVal hoCode As String) As DataTable
            ' mh_code is matched exactly, so an unknown code gives an empty table that still has
            ' both columns.
            Return DataAccess.Query("SELECT mhc_gst, mhc_usercashshift FROM hospital WHERE mh_code = @p0", hoCode)
        End Function
    End Class

    Public Class RegistrationBLL
        ''' <summary>The bill types a counter of the hospital takes.</summary>
        Public Function GetParamDataSub(ByVal hoCode As String, ByVal counter As String) As DataTable
            ' A counter with no counter_param row gives an empty table. PageTests expects the
            ' screen to open with empty bill and refund type lists in that case (counter TCX).
            Return DataAccess.Query("SELECT cnc_cashtype, cnc_credittype, cnc_complitype, cnc_opcredittype FROM counter_param WHERE mh_code = @p0 AND cn_code = @p1", hoCode, counter)
        End Function
    End Class

    Public Class OPRefundBLL
        ''' <summary>The refund date: the hospital's OP working date.</summary>
        Public Function GetRefDate() As Date
            ' The hospital comes from the session through HoCode(), so this only works inside a
            ' request whose session has HoCode set.
            Return CDate(DataAccess.Scalar("SELECT opd_wdate FROM hospital WHERE mh_code = @p0", HoCode()))
        End Function

        ''' <summary>The month the hospital's financial year starts in.</summary>
        Public Function GetHON_FMONTH() As Integer
            ' Same session scoping as GetRefDate. The value read is hon_fmonth of the signed-in
            ' hospital.
            Return CInt(DataAccess.Scalar("SELECT hon_fmonth FROM hospital WHERE mh_code = @p0", HoCode()))
        End Function
    End Class

    Public Class OPAdvanceBLL
        Public Function GetBankPaymentDetails() As DataTable
            ' Sorted by the pay type text so that a dropdown bound to it shows the pay types
            ' alphabetically.
            Return DataAccess.Query("SELECT bp_code, bpc_paytypes FROM bank_paymode ORDER BY bpc_paytypes")
        End Function

        Public Function GetBankDetails() As DataTable
            Return DataAccess.Query("SELECT bkc_code, bkc_desc FROM bank ORDER BY bkc_desc")
        End Function

        Public Function GetSwipemachines() As DataTable
            Return DataAccess.Query("SELECT sw_code, swc_desc, bkc_code FROM swipe_machine ORDER BY swc_desc")
        End Function

        ''' <summary>The discount authorities the user may name.</summary>
        Public Function GetDiscountAuthority(ByVal userCode As String) As DataTable
            ' Only authorities linked to the user through user_authority are returned. A user with
            ' no links gets an empty table rather than every authority.
            Return DataAccess.Query("SELECT a.da_code, a.dac_desc FROM discount_authority a JOIN user_authority u ON u.da_code = a.da_code WHERE u.us_code = @p0 ORDER BY a.dac_desc", userCode)
        End Function

        ''' <summary>The bank of a swipe machine, or "" for an unknown machine.</summary>
        Public Function GetDefaultSwipemachine(ByVal swCode As String) As String
            ' Scalar gives Nothing when no machine matches, and If turns that into "". A matching
            ' row with a NULL bank yields DBNull, whose ToString is also "". PageTests checks that
            ' code NONE gives "".
            Return If(DataAccess.Scalar("SELECT bkc_code FROM swipe_machine WHERE sw_code = @p0", swCode), "").ToString()
        End Function
    End Class

    Public Class MenuBLL
        ''' <summary>The menu entries (and extra permissions) a user holds in a module.</summary>
        Public Function GetUserMenuData(ByVal hoCode As String, ByVal userCode As String, ByVal userName As String, ByVal moduleName As String, ByVal menuType As String, ByVal parent As String) As DataTable
            ' Rows are matched on hospital, user and module only. Each row carries one
            ' cmenu_uniqueid.
            Return DataAccess.Query("SELECT cmenu_uniqueid FROM user_menu WHERE mh_code = @p0 AND us_code = @p1 AND cmenu_module = @p2", hoCode, userCode, moduleName)
        End Function
    End Class
End Namespace
