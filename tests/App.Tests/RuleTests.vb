Imports Cylaza.Mediware.CAS.Domain

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class RenewalRuleTests

    <Theory>
    <InlineData("D", 30, 30, False)>
    <InlineData("D", 30, 31, True)>
    <InlineData("M", 1, 31, False)>
    <InlineData("M", 1, 32, True)>
    <InlineData("Y", 1, 365, False)>
    <InlineData("Y", 1, 366, True)>
    Public Sub RenewalIsDueOnlyAfterThePeriod(ByVal periodType As String, ByVal period As Integer, ByVal daysSince As Integer, ByVal due As Boolean)
        Dim renewed As New Date(2025, 1, 1)
        ' Renewal is due only once the days exceed the period. For 30 days, day 31 is due. One
        ' month from 1 Jan 2025 is 31 days, so day 32 is due. The year 2025 has 365 days, so day
        ' 366 is due.
        Assert.Equal(due, New CANewRegistrationBLL().GettingRenewalDate(renewed, renewed.AddDays(daysSince), period, periodType))
    End Sub

End Class
