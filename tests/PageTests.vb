Imports System.Net
Imports Xunit

''' <summary>Not signed in, opening the screen, and a swipe machine's bank.</summary>
Public Class PageTests
    <Fact>
    Public Sub WithoutSessionGoesToSignInAndWithOneShowsTheScreen()
        ' Loaded here because this anonymous Site does not go through SignedIn, which is what
        ' normally loads the data.
        Site.LoadData()
        Dim anonymous As New Site()
        Dim response = anonymous.Open()
        ' Redirects are not followed (see Site.New), so the 302 to the sign-in page can be checked
        ' itself.
        Assert.Equal(HttpStatusCode.Redirect, response.StatusCode)
        Assert.StartsWith("/Login.aspx", response.Headers.Location.OriginalString)

        Dim s As Site = Site.SignedIn("TADM", "T1", "TCB")
        Assert.Contains("<form", s.Html)
        Assert.DoesNotContain("Exception", s.Html)
        ' Each listed control must have a label whose for attribute points to it.
        For Each id In {"ddlBillSerial", "ddlBill", "txtBill", "txtBillDate", "ddlRefundType", "txtRemarks", "txtcashPOP", "ddlBank", "txtreason", "txtfdate"}
            Assert.Contains("<label for=""" & id & """", s.Html)
        Next
        ' The bank payment list starts with a placeholder option whose value is 0.
        Assert.Contains("0=--Select--", s.Options("ddlBankpymt"))
        Assert.Contains("id=""dvGrid""", s.Html)
    End Sub

    <Fact>
    Public Sub OpensWithTheCountersRefundTypesAndTheHospitalsSettings()
        Dim s As Site = Site.SignedIn("TADM", "T1", "TCA")
        ' The order matters, since Equal compares the whole list. Neither list has a selected
        ' item.
        Assert.Equal({"C=Cash", "O=OpCredit"}, s.Options("ddlBill"))
        Assert.Equal({"C=Cash", "O=OpCredit"}, s.Options("ddlRefundType"))
        ' TS is preselected because SignedIn always signs in with BLCode TS.
        Assert.Contains("*TS=Test Serial", s.Options("ddlBillSerial"))
        Assert.Equal("2", s.Value("hdndecimal"))
        ' The two hospitals give different financial year text: T1 gives "2526" and T2 gives
        ' "2026".
        Assert.Equal("2526", s.Value("hdnFinYear"))
        Assert.Equal("10/02/2026", s.Value("txttdate"))
        ' The from date opens ten days before the to date (31/01/2026 to 10/02/2026).
        Assert.Equal("31/01/2026", s.Value("txtfdate"))
        Assert.Equal("Y", s.Value("hdnUserShift"))
        Assert.Equal("N", s.Value("hdnRefundRequest"))
        Assert.Contains("MD=Medical Director", s.Options("DdlAuthority"))
        Assert.Contains("TSW=Test Swiper", s.Options("ddlSwipe"))
        Assert.Contains("TBK=Test Bank", s.Options("ddlBank"))

        Dim other As Site = Site.SignedIn("TADM", "T2", "TCA")
        Assert.Equal("2026", other.Value("hdnFinYear"))
        Assert.Equal("Y", other.Value("hdnRefundRequest"))

        ' Counter TCX has no parameters, so both lists are empty and the page still renders
        ' without an error.
        Dim noParameters As Site = Site.SignedIn("TADM", "T1", "TCX")
        Assert.Empty(noParameters.Options("ddlBill"))
        Assert.Empty(noParameters.Options("ddlRefundType"))
        Assert.DoesNotContain("Exception", noParameters.Html)
    End Sub

    <Fact>
    Public Sub SwipeMachineAnswersItsBank()
        Dim s As Site = Site.SignedIn("TADM", "T1", "TCA")
        ' An unknown machine answers "" rather than null.
        Assert.Equal("TBK", s.Method("GetSwipeMachine", New Dictionary(Of String, String) From {{"SwCode", "TSW"}})("Bkc_Code"))
        Assert.Equal("", s.Method("GetSwipeMachine", New Dictionary(Of String, String) From {{"SwCode", "NONE"}})("Bkc_Code"))
    End Sub
End Class
