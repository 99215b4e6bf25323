Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

''' <summary>Saving the visit with its receipt, and cross consultation.</summary>
Public Class SaveTests

    Public Sub New()
        Db.Reset()
    End Sub

    <Fact>
    Public Sub VisitIsSavedWithItsReceiptAsCashThenAsCredit()
        Dim clerk As New Clerk()
        clerk.Search("2")
        clerk.AddDoctor("D001", "S1")
        clerk.AddDoctor("D002", "S1")
        ' The net is 300 + 400 + 50 renewal = 750. Of the 800 tendered, 750 is kept as cash and 50
        ' is returned.
        clerk.Save("C", New Dictionary(Of String, String) From {{"txtcashPOP", "800.00"}, {"txtcashsettle", "800.00"}, {"txtreturnamt", "50.00"}})
        Assert.Empty(clerk.Messages())
        ' After a save the patient field clears and the visit number moves on to 2.
        Assert.Equal("", clerk.Value("txtPatientID"))
        Assert.Equal("2", clerk.Value("txtVisitNo"))
        Dim visit As DataRow = Db.Rows("SELECT * FROM visit_master").Rows.Cast(Of DataRow).Single()
        Assert.Equal(1, visit("vs_no"))
        Assert.Equal("0000000002", visit("pt_no"))
        ' Each doctor gets token 1, listed in grid order.
        Assert.Equal("D001 S1 1|D002 S1 1", Db.Scalar("SELECT string_agg(do_code || ' ' || cs_code || ' ' || vsn_token, '|' ORDER BY vsn_order) FROM visit_doctor"))
        Dim receipt As DataRow = Db.Rows("SELECT * FROM receipt_master").Rows.Cast(Of DataRow).Single()
        Assert.Equal("C", receipt("rpc_cacr"))
        Assert.Equal(750D, CDec(receipt("rpn_netamt")))
        Assert.Equal(750D, CDec(receipt("rpn_cash")))
        Assert.Equal(800D, CDec(receipt("rpn_colledcash")))
        Assert.Equal(visit("vsc_slno"), receipt("vsc_slno"))
        ' The detail lines come in serial order: the 50.00 RN line, one CN line per doctor at its
        ' fee, then two RG lines of 50.00.
        Assert.Equal("RN 50.00|CN 300.00|CN 400.00|RG 50.00|RG 50.00", Db.Scalar("SELECT string_agg(rpc_code || ' ' || rpn_groamt, '|' ORDER BY rpn_slno) FROM receipt_detail"))

        ' The same clerk saves the next patient on credit. The receipt number continues at 2, and
        ' D001's token is 2 because patient 2 holds token 1.
        clerk.Search("1")
        clerk.AddDoctor("D001", "S1")
        clerk.Save("R")
        Assert.Equal("3", clerk.Value("txtVisitNo"))
        Assert.Equal("R 2 300.00", Db.Scalar("SELECT rpc_cacr || ' ' || rp_no || ' ' || rpn_credit FROM receipt_master WHERE pt_no = '0000000001'"))
        Assert.Equal("2", Db.Scalar("SELECT vsn_token FROM visit_doctor d JOIN visit_master v USING (vsc_slno) WHERE v.pt_no = '0000000001'"))
    End Sub

    <Fact>
    Public Sub SaveRefusesWhatItCannotStore()
        Dim clerk As New Clerk()
        clerk.Search("1")
        clerk.AddDoctor("D001", "S1")
        clerk.Save("R")
        ' The same patient, doctor and session saved again on the same day is refused as a
        ' duplicate.
        clerk.Search("1")
        clerk.AddDoctor("D001", "S1")
        clerk.Save("R")
        Assert.Equal({"Duplicate visit Entry.Cannot Save."}, clerk.Messages())
        clerk.Post("btnRegistration", New Dictionary(Of String, String) From {{"txtPatientID", ""}})
        Assert.Equal({"Patient ID cannot be blank."}, clerk.Messages())
        Dim other As New Clerk()
        other.Search("2")
        ' Saving with an empty grid is refused.
        other.Save("R")
        Assert.Equal({"Incomplete entry."}, other.Messages())
        Assert.Equal("1", Db.Scalar("SELECT count(*) FROM visit_master"))

        ' A mistyped advance fee is refused with the error, quoted for the page's script.
        other.ChooseDoctor("D002")
        other.ChooseSession("S1")
        other.Post("imgAdd", New Dictionary(Of String, String) From {{other.Footer() & "txtAdvFee", "1OO"}})
        other.Save("R")
        Assert.Contains("ShowError('Error','Conversion from string \""1OO\"" to type \u0027Decimal\u0027 is not valid.');", other.Html)
        ' Nothing from the failed save is stored.
        Assert.Equal("1", Db.Scalar("SELECT count(*) FROM visit_master"))
    End Sub

    <Fact>
    Public Sub CrossConsultationIsReferredByAnEarlierVisitsDoctor()
        Dim clerk As New Clerk()
        clerk.Search("6")
        clerk.Post("btnloadRefby", New Dictionary(Of String, String) From {{"ChkCrsCns", "on"}})
        ' Cross consultation needs a visit in the last 30 days, so the check is refused first. The
        ' patient is then reloaded with the box cleared to save an ordinary visit.
        Assert.Equal({"This patient has not visit for last 30 days"}, clerk.Messages())
        clerk.Post("btPatientSearch", New Dictionary(Of String, String) From {{"txtPatientID", "6"}, {"ChkCrsCns", Nothing}})
        clerk.AddDoctor("D001", "S1")
        clerk.Save("R")
        Dim earlier As String = Db.Scalar("SELECT vsc_slno FROM visit_master")

        clerk.Search("6")
        clerk.Post("btnloadRefby", New Dictionary(Of String, String) From {{"ChkCrsCns", "on"}})
        ' The referred-by value pairs the earlier visit's doctor with that visit's serial, joined
        ' by "|".
        Assert.Equal("D001|" & earlier, clerk.Value("cmbcrRefBy"))
        clerk.AddDoctor("D001", "S2")
        clerk.Save("R")
        ' The referring doctor cannot also be in the grid, so its row is deleted and D002 is saved
        ' instead.
        Assert.Equal({"Selected doctor and referred doctor cannot be same"}, clerk.Messages())
        clerk.Post("ctl01$imgDelete")
        clerk.AddDoctor("D002", "S1")
        clerk.Save("R")
        Assert.Empty(clerk.Messages())
        ' @p0::int casts the serial, which Scalar read back as text.
        Assert.Equal("C D001 " & earlier, Db.Scalar("SELECT vsc_ent || ' ' || vsc_crrefdocode || ' ' || vsc_crrefvscslno FROM visit_master WHERE vsc_slno <> @p0::int", earlier))
    End Sub

    Private Shared Function Line(ByVal code As String, ByVal doCode As String, ByVal pdCode As String) As CANewRegReceiptDto
        ' Each line fixes session S1, token 1, 300 and hospital MH01. Only the code, the doctor
        ' and pdCode vary.
        Return New CANewRegReceiptDto With {.Rpc_Code = code, .Do_Code = doCode, .sessioncode = "S1", .tokenno = "1", .Pd_Code = pdCode, .Rpn_GroAmt = 300, .Rpn_NetAmt = 300, .Mh_Code = "MH01"}
    End Function

    ''' <summary>
    ''' SaveRevisit is called directly, without the page, with one CN line and one RG line. chkin is
    ''' passed ByRef so the caller sees the flag it sets.
    ''' </summary>
    Private Shared Function Revisit(ByVal pdCode As String, ByRef chkin As String) As Boolean
        Dim visit As New CANewRegVisitDto With {.HospitalCode = "MH01", .VisitDate = Date.Today, .vsc_Type = "CA"}
        Dim patient As New CANewRegPatientDto With {.PtNo = "0000000001", .PatientType = "GEN", .Ptc_Type = "R"}
        Dim receipt As New CANewRegReceiptDto With {.Mh_Code = "MH01", .Rpd_Date = Date.Now, .Rpc_Cacr = "R", .Rpc_Cancel = "N", .Rpn_NetAmt = 300}
        Return New CANewRegistrationBLL().SaveRevisit(visit, patient, New List(Of CANewRegReceiptDto) From {Line("CN", "D001", pdCode)}, receipt, New List(Of CANewRegReceiptDto) From {Line("RG", "D001", "REG")}, chkin)
    End Function

    <Fact>
    Public Sub SaveRevisitLeavesNothingBehindWhenALineFails()
        Dim chkin As String = "N"
        ' An unknown pdCode makes the save throw. The zero counts show the visit, receipt and
        ' doctor rows are all undone together.
        Assert.ThrowsAny(Of Exception)(Function() Revisit("NOSUCHCODE", chkin))
        Assert.Equal("0", Db.Scalar("SELECT count(*) FROM visit_master"))
        Assert.Equal("0", Db.Scalar("SELECT count(*) FROM receipt_master"))
        Assert.Equal("0", Db.Scalar("SELECT count(*) FROM visit_doctor"))
    End Sub

    <Fact>
    Public Sub SaveRevisitRefusesTheSameDoctorAndSessionTwiceADay()
        Dim chkin As String = "N"
        Assert.True(Revisit("CON", chkin))
        ' A second save of the same doctor and session on the same day returns False and sets
        ' chkin to Y. CheckVisit counts 1 for S1 and 0 for S2.
        Assert.False(Revisit("CON", chkin))
        Assert.Equal("Y", chkin)
        Assert.Equal("1", Db.Scalar("SELECT count(*) FROM visit_master"))
        Assert.Equal(1, New CANewRegistrationBLL().CheckVisit("0000000001", "D001", "S1", Date.Today, "MH01"))
        Assert.Equal(0, New CANewRegistrationBLL().CheckVisit("0000000001", "D001", "S2", Date.Today, "MH01"))
    End Sub

End Class
