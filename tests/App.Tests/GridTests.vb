''' <summary>Doctors, sessions and tokens in the grid, and the total that follows them.</summary>
Public Class GridTests

    Public Sub New()
        Db.Reset()
    End Sub

    <Fact>
    Public Sub TwoDoctorsGetTheirFeesAndTokens()
        Dim clerk As New Clerk()
        clerk.Search("1")
        clerk.ChooseDoctor("D001")
        ' Footer() gives the name prefix of the grid's footer controls. Choosing D001 fills its
        ' fee of 300.00, and choosing a session fills the next free token.
        Assert.Equal("300.00", clerk.Value(clerk.Footer() & "txtConsultFee"))
        clerk.ChooseSession("S1")
        Assert.Equal("1", clerk.Value(clerk.Footer() & "txtTimeOrToken"))
        clerk.Post("imgAdd")
        clerk.AddDoctor("D002", "S1")
        Assert.Equal({New String() {"D001", "1", "300.00"}, New String() {"D002", "1", "400.00"}}, clerk.GridRows())
        ' Patient 1 has no renewal, so the total is only the doctors' fees: 300 + 400 = 700.
        Assert.Equal("700.00", clerk.Total())

        ' ctl02 is the second grid row and ctl01 the first. Editing row 2 and adding at 450.00
        ' replaces its fee instead of adding a row, so the total is 300 + 450 = 750.
        clerk.Post("ctl02$ImageButton1")
        clerk.Post("imgAdd", New Dictionary(Of String, String) From {{clerk.Footer() & "txtConsultFee", "450.00"}, {clerk.Footer() & "txtAmount", "450.00"}})
        Assert.Equal("450.00", clerk.GridRows()(1)(2))
        Assert.Equal("750.00", clerk.Total())
        ' After the first row is deleted, D002 is the only row, so the total is 450.00.
        clerk.Post("ctl01$imgDelete")
        Assert.Equal({New String() {"D002", "1", "450.00"}}, clerk.GridRows())
        Assert.Equal("450.00", clerk.Total())
        ' The remaining row now sits at ctl01, and its hidden discount fields read zero.
        Assert.Equal("0.00 0.00", clerk.Value("RptRegistration$ctl01$hidDisPerc") & " " & clerk.Value("RptRegistration$ctl01$hidDisAmt"))
    End Sub

    <Fact>
    Public Sub BlankAdvanceAndSpecialFeesCountAsNone()
        Dim clerk As New Clerk()
        clerk.Search("1")
        clerk.ChooseDoctor("D001")
        clerk.ChooseSession("S1")
        ' Blank advance and special fees count as zero, so the credit saved is only the 300.00
        ' consult fee.
        clerk.Post("imgAdd", New Dictionary(Of String, String) From {{clerk.Footer() & "txtAdvFee", ""}, {clerk.Footer() & "txtSpecialFee", ""}})
        clerk.AddDoctor("D002", "S1")
        ' D002 was added second, so it sits at ctl02. Deleting it leaves D001 alone.
        clerk.Post("ctl02$imgDelete")
        Assert.Equal({New String() {"D001", "1", "300.00"}}, clerk.GridRows())
        clerk.Save("R")
        Assert.Empty(clerk.Messages())
        Assert.Equal("300.00", Db.Scalar("SELECT rpn_credit FROM receipt_master"))
    End Sub

    <Fact>
    Public Sub DoctorIsPricedWithoutTheHospitalsOpFees()
        ' With op_fee empty, the fee still comes from the doctor, 300.00.
        Db.Execute("DELETE FROM op_fee")
        Dim clerk As New Clerk()
        clerk.Search("1")
        clerk.ChooseDoctor("D001")
        Assert.Equal("300.00", clerk.Value(clerk.Footer() & "txtConsultFee"))
    End Sub

    <Fact>
    Public Sub RenewalIsPricedForEachDoctorOfTheGrid()
        Dim clerk As New Clerk()
        clerk.Search("2")
        clerk.AddDoctor("D001", "S1")
        clerk.AddDoctor("D002", "S1")
        clerk.ChooseDoctor("D003")
        ' Choosing a third doctor reprices the renewal over the grid's doctors: 75.00 here,
        ' against 50.00 for this patient with an empty grid.
        Assert.Equal("75.00", clerk.Value("txtRegRenewalAmt"))
    End Sub

    <Fact>
    Public Sub AnEditedRowTakesAnotherDoctor()
        Dim clerk As New Clerk()
        clerk.Search("1")
        clerk.AddDoctor("D002", "S1")
        ' A row put into edit takes the next added doctor in its place, so the grid keeps one row
        ' and the total follows the new doctor.
        clerk.Post("ctl01$ImageButton1")
        clerk.AddDoctor("D001", "S1")
        Assert.Equal({New String() {"D001", "1", "300.00"}}, clerk.GridRows())
        Assert.Equal("300.00", clerk.Total())
    End Sub

    <Fact>
    Public Sub DoctorsThatCannotBeSeenAreRefused()
        Dim clerk As New Clerk()
        clerk.Search("1")
        clerk.AddDoctor("D001", "S1")
        ' Each refusal shows exactly one message and adds nothing, so only the first D001 row
        ' remains at the end. D003 and D002 are refused only once a session is chosen.
        clerk.ChooseDoctor("D001")
        Assert.Equal({"Duplicate Doctor"}, clerk.Messages())
        clerk.ChooseDoctor("D004")
        Assert.Equal({"Non Consulting Days"}, clerk.Messages())
        clerk.ChooseDoctor("D003")
        clerk.ChooseSession("S1")
        Assert.Equal({"Doctor is on leave"}, clerk.Messages())
        clerk.ChooseDoctor("D002")
        clerk.ChooseSession("S2")
        Assert.Equal({"Doctor is not available for this session"}, clerk.Messages())
        Assert.Single(clerk.GridRows())
    End Sub

    <Fact>
    Public Sub TokensSkipThoseTakenAndThoseBlocked()
        Dim first As New Clerk()
        first.Search("1")
        first.AddDoctor("D001", "S1")
        first.AddDoctor("D002", "S1")
        ' The first patient's save is what marks these tokens as taken for the next clerk.
        first.Save("R")
        Dim clerk As New Clerk()
        clerk.Search("2")
        clerk.AddDoctor("D001", "S1")
        clerk.AddDoctor("D002", "S1")
        ' The first patient holds token 1 of both; token 2 of Dr. Ravi Kumar's morning is blocked.
        Assert.Equal({"2", "3"}, clerk.GridRows().Select(Function(r) r(1)))
        ' The save holds this patient's tokens, so the third patient's token search must skip
        ' them.
        clerk.Save("R")
        Dim third As New Clerk()
        third.Search("5")
        third.AddDoctor("D002", "S1")
        ' Two tokens are given, so 3 comes next, but the second patient holds it.
        Assert.Equal("4", third.GridRows()(0)(1))
    End Sub

    <Theory>
    <InlineData("", "", "", "", "0.00", "0.00", "", "", "Select Doctor")>
    <InlineData("Dr", "", "", "", "0.00", "0.00", "", "", "Select valid Doctor")>
    <InlineData("Dr", "D001", "", "", "0.00", "0.00", "", "", "Select Session")>
    <InlineData("Dr", "D001", "Morning", "", "", "0.00", "", "", "Enter Consulting Fee")>
    <InlineData("Dr", "D001", "Morning", "", "300.00", "", "", "", "Amount cannot be blank")>
    <InlineData("Dr", "D001", "Morning", "", "300.00", "300.00", "", "", "Select valid session")>
    <InlineData("Dr", "D001", "Morning", "S1", "300.00", "300.00", "Room 9", "", "Select valid Consulting Room")>
    Public Sub AddRowRefusesAnIncompleteFooter(ByVal doctor As String, ByVal doCode As String, ByVal session As String, ByVal sessionCode As String, ByVal fee As String, ByVal amount As String, ByVal room As String, ByVal roomCode As String, ByVal message As String)
        Dim clerk As New Clerk()
        clerk.Search("1")
        Dim p As String = clerk.Footer()
        ' Every footer field is posted, so one left blank in the data replaces whatever the page
        ' held. The rows show a blank fee gives "Enter Consulting Fee" while 0.00 passes, and a
        ' room name without its code is refused.
        clerk.Post("imgAdd", New Dictionary(Of String, String) From {{p & "txtDoctor", doctor}, {p & "hidFootDoCode", doCode}, {p & "txtSession", session}, {p & "hidFootSession", sessionCode},
            {p & "txtConsultFee", fee}, {p & "txtAmount", amount}, {p & "txtConsultingRoom", room}, {p & "hidFootConRoomCode", roomCode}})
        Assert.Equal({message}, clerk.Messages())
        ' Every refused add must leave the grid empty.
        Assert.Empty(clerk.GridRows())
    End Sub

    <Fact>
    Public Sub AddRowRefusesTheSameDoctorTwice()
        Dim clerk As New Clerk()
        clerk.Search("1")
        clerk.AddDoctor("D001", "S1")
        Dim p As String = clerk.Footer()
        ' This posts the footer directly, without ChooseDoctor. The same doctor and session gives
        ' "Duplicate Doctor", and the same doctor in session S2 gives "Doctor Already added".
        Dim footer As New Dictionary(Of String, String) From {{p & "txtDoctor", "D001"}, {p & "hidFootDoCode", "D001"}, {p & "txtSession", "S1"}, {p & "hidFootSession", "S1"},
            {p & "txtConsultFee", "300.00"}, {p & "txtAmount", "300.00"}}
        clerk.Post("imgAdd", footer)
        Assert.Equal({"Duplicate Doctor"}, clerk.Messages())
        footer(p & "txtSession") = "S2"
        footer(p & "hidFootSession") = "S2"
        clerk.Post("imgAdd", footer)
        Assert.Equal({"Doctor Already added"}, clerk.Messages())
        Assert.Single(clerk.GridRows())
    End Sub

End Class
