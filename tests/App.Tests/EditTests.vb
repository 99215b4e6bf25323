''' <summary>A saved visit opened again from the visit search, and the page methods.</summary>
Public Class EditTests

    ''' <summary>
    ''' These hold the receipt and visit serials of the visit saved in the constructor. The tests
    ''' use them to build the reopen URL and the page-method bodies.
    ''' </summary>
    Private ReadOnly _rpcSlNo As String
    Private ReadOnly _vscSlNo As String

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from the reset database plus
    ''' one saved cash visit for patient 2. That visit is one doctor row of 300.00 plus the 50.00
    ''' renewal, 350.00 in all.
    ''' </summary>
    Public Sub New()
        Db.Reset()
        Dim clerk As New Clerk()
        clerk.Search("2")
        clerk.AddDoctor("D001", "S1")
        ' The save takes two posts: btnRegistration with the visit fields, then btnadvsav with the
        ' payment, settled in full through the card machine value BK01,SW01.
        clerk.Post("btnRegistration", New Dictionary(Of String, String) From {{"cmbPaymentType", "C"}, {"txtWhoBrought", "Neighbour"}, {"txtAgeYears", "51"}, {"txtAgeMonths", "1"}, {"txtAgeDays", "13"}})
        clerk.Post("btnadvsav", New Dictionary(Of String, String) From {{"txtcashPOP", "350.00"}, {"txtcashsettle", "350.00"}, {"txtreturnamt", "0.00"}, {"ddlSwipe", "BK01,SW01"}})
        ' These reads have no WHERE clause, so they rely on the reset leaving exactly one receipt
        ' and one visit.
        _rpcSlNo = Db.Scalar("SELECT rpc_slno FROM receipt_master")
        _vscSlNo = Db.Scalar("SELECT vsc_slno FROM visit_master")
    End Sub

    ''' <summary>
    ''' If() replaces only Nothing, so calling with no argument reopens the saved visit, while ""
    ''' sends an empty vscslno.
    ''' </summary>
    Private Function OpenSaved(Optional ByVal vscSlNo As String = Nothing) As Clerk
        Dim clerk As New Clerk()
        clerk.Open(Browser.Site & "/stubs/SignIn.ashx?from=VisitEntrySearch&rpcslno=" & _rpcSlNo & "&ptno=0000000002&vscslno=" & If(vscSlNo, _vscSlNo) & "&visitno=1")
        Return clerk
    End Function

    <Fact>
    Public Sub SavedVisitOpensAndSavesAsAnUpdate()
        Dim clerk As Clerk = OpenSaved()
        Assert.Equal("Lakshmi", clerk.Value("txtFirstName"))
        Assert.Equal("Neighbour", clerk.Value("txtWhoBrought"))
        Assert.Equal("1", clerk.Value("txtBillNo"))
        ' A reopened visit renders its payment type disabled.
        Assert.Matches("<select[^>]*id=""cmbPaymentType""[^>]*aspNetDisabled", clerk.Html)
        Assert.Equal({New String() {"D001", "1", "300.00"}}, clerk.GridRows())
        Assert.Equal("350.00", clerk.Total())
        Assert.Empty(clerk.Messages())

        ' The second save must update in place: the visit count stays 1 with the new value, and
        ' the receipt keeps its serial number.
        clerk.Post("btnRegistration", New Dictionary(Of String, String) From {{"txtWhoBrought", "Brother"}, {"txtAgeYears", "51"}, {"txtAgeMonths", "1"}, {"txtAgeDays", "13"}})
        clerk.Post("btnadvsav", New Dictionary(Of String, String) From {{"txtcashPOP", "350.00"}, {"txtcashsettle", "350.00"}, {"txtreturnamt", "0.00"}})
        Assert.Empty(clerk.Messages())
        Assert.Equal("1 Brother", Db.Scalar("SELECT count(*) || ' ' || max(vsc_whobrought) FROM visit_master"))
        Assert.Equal("1 " & _rpcSlNo, Db.Scalar("SELECT count(*) || ' ' || max(rpc_slno) FROM receipt_master"))
    End Sub

    <Theory>
    <InlineData("D", 3, 4 * 24, "Cannot edit/delete visit saved before 3 days")>
    <InlineData("D", 3, 2 * 24, "")>
    <InlineData("H", 1, 2, "Cannot edit/delete visit saved before 1 hour")>
    <InlineData("H", 5, 2, "")>
    Public Sub OldVisitsAreLockedAfterTheBackDays(ByVal mode As String, ByVal backDays As Integer, ByVal hoursAgo As Integer, ByVal message As String)
        ' Mode D counts backDays in days and H in hours. A visit 96 hours old with 3 days allowed
        ' is locked, and one 48 hours old is not. A visit 2 hours old with 1 hour allowed is
        ' locked, and with 5 hours it is not. A lock shows the message and renders btnRegistration
        ' disabled.
        Db.Execute("UPDATE op_settings SET opn_backdays = @p0, opc_backdayseditmode = @p1", backDays, mode)
        ' make_interval(hours => n) moves the visit date n hours into the past.
        Db.Execute("UPDATE visit_master SET vsd_date = now() - make_interval(hours => @p0)", hoursAgo)
        Dim clerk As Clerk = OpenSaved()
        Assert.Equal(If(message = "", New String() {}, {message}), clerk.Messages())
        Assert.Equal(message <> "", System.Text.RegularExpressions.Regex.IsMatch(clerk.Html, "<input[^>]*id=""btnRegistration""[^>]*disabled"))
    End Sub

    <Fact>
    Public Sub AReceiptWithoutAVisitIsLockedByItsOwnDate()
        Db.Execute("UPDATE op_settings SET opn_backdays = 3, opc_backdayseditmode = 'D'")
        Db.Execute("UPDATE receipt_master SET vsc_slno = NULL, rpd_date = now() - interval '4 days'")
        ' With no visit serial on the receipt or in the URL, the lock is judged by the receipt's
        ' own date: 4 days exceeds 3. The receipt's total still loads.
        Dim clerk As Clerk = OpenSaved("")
        Assert.Equal({"Cannot edit/delete visit saved before 3 days"}, clerk.Messages())
        Assert.Equal("350.00", clerk.Total())
    End Sub

    <Fact>
    Public Sub PageMethodsAnswerTheCollectionAndTheMachinesBank()
        Dim clerk As New Clerk()
        ' Page methods take a paramData JSON body, and the reply is checked as raw text.
        Dim collection As String = clerk.PostJson("GetCollectionDetail", "{""paramData"":{""Rpc_Slno"":""" & _rpcSlNo & """,""Pt_No"":""0000000002"",""Vsc_Slno"":""" & _vscSlNo & """}}")
        Assert.Contains("""Success"":""Y""", collection)
        Assert.Contains("""Cash"":""350.00""", collection)
        Assert.Contains("""Sw_code"":""BK01,SW01""", collection)
        ' An unknown receipt serial answers Success N instead of failing.
        Assert.Contains("""Success"":""N""", clerk.PostJson("GetCollectionDetail", "{""paramData"":{""Rpc_Slno"":""999"",""Pt_No"":""0000000002"",""Vsc_Slno"":""""}}"))
        ' The reply is wrapped in "d". An unknown machine code gives an empty bank code, not an
        ' error.
        Assert.Equal("{""d"":{""Bkc_Code"":""BK01""}}", clerk.PostJson("GetSwipeMachine", "{""paramData"":{""SwCode"":""SW01""}}"))
        Assert.Equal("{""d"":{""Bkc_Code"":""""}}", clerk.PostJson("GetSwipeMachine", "{""paramData"":{""SwCode"":""SW99""}}"))
    End Sub

End Class
