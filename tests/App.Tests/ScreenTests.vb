Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>The clerk's jobs on the running screen (scripts/test.sh starts the site).</summary>
Public Class ScreenTests

    Public Sub New()
        Db.Reset()
    End Sub

    <Fact>
    Public Sub ScreenOpensWithItsListsFromTheDatabase()
        Dim clerk As New Clerk()
        ' This is the page as first loaded, before any post.
        Dim html As String = clerk.Html
        Assert.Contains("value=""GEN"">General</option>", html)
        Assert.Contains("value=""MRS"">Mrs.</option>", html)
        Assert.Contains("value=""CA"">Casualty</option>", html)
        For Each list In {"ddlBankpymt", "ddlBank", "ddlSwipe"}
            ' Each of the three payment lists opens with "--Select--" at value 0.
            Assert.Matches("id=""" & list & """[^>]*>\s*<option[^>]*value=""0"">--Select--</option>", html)
        Next
        ' Option values join two codes with a comma, the form EditTests posts to ddlSwipe.
        Assert.Contains("value=""B,BP01"">Bank transfer</option>", html)
        Assert.Contains("value=""BK01,SW01"">Counter 1 card machine</option>", html)
        Assert.Contains("Immediate", html)
        Assert.Contains("value='E'", html)
        ' The date uses the invariant culture so the check does not depend on the machine's
        ' settings. Visit numbers start at 1 on an empty database, and two decimals are used.
        Assert.Equal(Date.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture), clerk.Value("txtRegDate"))
        Assert.Equal("1", clerk.Value("txtVisitNo"))
        Assert.Equal("2", clerk.Value("hdndecimalcount"))
    End Sub

    <Fact>
    Public Sub SearchFillsThePatientAndItsRenewalFee()
        Dim clerk As New Clerk()
        clerk.Search("2")
        Assert.Equal("0000000002", clerk.Value("txtPatientID"))
        Assert.Equal("Lakshmi", clerk.Value("txtFirstName"))
        Assert.Equal("Pillai", clerk.Value("txtSurname"))
        Assert.Equal("MRS", clerk.Value("cmbtitle"))
        Assert.Equal("F", clerk.Value("cmbGender"))
        Assert.Equal("02/11/1975", clerk.Value("txtDOB"))
        Assert.Equal("Thrissur", clerk.Value("txtCity"))
        Assert.Equal("50.00", clerk.Value("txtRegRenewalAmt"))
        ' With an empty grid, the 50.00 renewal is the whole total.
        Assert.Equal("50.00", clerk.Total())
        ' The full padded ID finds the patient just as "1" does, and this patient has no renewal
        ' due.
        clerk.Search("0000000001")
        Assert.Equal("Ramesh", clerk.Value("txtFirstName"))
        Assert.Equal("0.00", clerk.Value("txtRegRenewalAmt"))
        ' Choosing a title reposts and sets the gender to match it.
        clerk.Post("btSex", New Dictionary(Of String, String) From {{"cmbtitle", "MS"}})
        Assert.Equal("F", clerk.Value("cmbGender"))
    End Sub

    <Theory>
    <InlineData("99", "No such patient.")>
    <InlineData("3", "Already entered in death register. Cannot enter.")>
    <InlineData("4", "The patient is blocked.")>
    Public Sub SearchRefusesWhomItCannotAdmit(ByVal patientId As String, ByVal message As String)
        Dim clerk As New Clerk()
        clerk.Search(patientId)
        Assert.Equal({message}, clerk.Messages())
        ' A refused search shows one message and loads none of the patient's fields.
        Assert.Equal("", clerk.Value("txtFirstName"))
    End Sub

    <Fact>
    Public Sub SearchWarnsOfAPharmacyDueAndStillLoads()
        Dim clerk As New Clerk()
        clerk.Search("5")
        ' The due is a warning: the patient still loads.
        Assert.Equal({"The patient already has a due of Rs.  250.00"}, clerk.Messages())
        Assert.Equal("Suresh", clerk.Value("txtFirstName"))
    End Sub

    <Fact>
    Public Sub ScreenWithoutTheEmiratesRowStillPostsBack()
        Dim clerk As New Clerk()
        ' With HIDEEMIRATES=Y the field is not rendered and so never posted, yet the save still
        ' succeeds.
        clerk.Open(Browser.PageUrl & "?HIDEEMIRATES=Y")
        Assert.DoesNotContain("txtDistEmirates", clerk.Html)
        clerk.Search("1")
        clerk.AddDoctor("D001", "S1")
        clerk.Save("R")
        Assert.Empty(clerk.Messages())
        Assert.Equal("0000000001", Db.Scalar("SELECT pt_no FROM visit_master"))
    End Sub

End Class
