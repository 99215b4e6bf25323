Imports System.Text.RegularExpressions

''' <summary>The clerk's steps on the screen, posted as the page's script posts them.</summary>
Public Class Clerk
    Inherits Browser

    Public Function Messages() As List(Of String)
        Return Regex.Matches(Html, "ShowError\('\w+', ?'([^']*)'\)").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToList()
    End Function

    Public Function Total() As String
        Return Regex.Match(Html, "id=""lblTotPayable""[^>]*>([^<]*)<").Groups(1).Value
    End Function

    ''' <summary>The prefix of the grid footer's fields, e.g. RptRegistration$ctl03$.</summary>
    Public Function Footer() As String
        Return Regex.Match(Html, "name=""(RptRegistration\$ctl\d+\$)txtDoctor""").Groups(1).Value
    End Function

    ''' <summary>The grid's rows: doctor code, token and amount of each.</summary>
    Public Function GridRows() As List(Of String())
        Dim f = Fields()
        Return f.Keys.Where(Function(k) k.EndsWith("$hidDoCode")).Select(Function(k) New String() {f(k), f(k.Replace("hidDoCode", "hidToken")), f(k.Replace("hidDoCode", "hidAmount"))}).ToList()
    End Function

    Public Sub Search(ByVal patientId As String)
        Post("btPatientSearch", New Dictionary(Of String, String) From {{"txtPatientID", patientId}})
    End Sub

    Public Sub ChooseDoctor(ByVal doCode As String)
        Dim p As String = Footer()
        Post("btDoctor", New Dictionary(Of String, String) From {{"hfDoCode", doCode}, {p & "hidFootDoCode", doCode}, {p & "txtDoctor", doCode}})
    End Sub

    Public Sub ChooseSession(ByVal sessionCode As String)
        Dim p As String = Footer()
        Post("btSession", New Dictionary(Of String, String) From {{"hfSessionCode", sessionCode}, {p & "hidFootSession", sessionCode}, {p & "txtSession", sessionCode}})
    End Sub

    ''' <summary>Doctor, then session; the session's script clicks the footer's add button when the token is in.</summary>
    Public Sub AddDoctor(ByVal doCode As String, ByVal sessionCode As String)
        ChooseDoctor(doCode)
        ChooseSession(sessionCode)
        If Html.Contains("imgAdd').click()") Then Post("imgAdd")
    End Sub

    ''' <summary>
    ''' Save: as the browser's SetAge fills the ages from the date of birth, they go with it. Cash
    ''' opens the popup, whose OK posts what it holds.
    ''' </summary>
    Public Sub Save(ByVal paymentType As String, Optional ByVal popup As Dictionary(Of String, String) = Nothing)
        Dim ages As New Dictionary(Of String, String) From {{"cmbPaymentType", paymentType}, {"txtAgeYears", "40"}, {"txtAgeMonths", "1"}, {"txtAgeDays", "1"}}
        Post("btnRegistration", ages)
        If Html.Contains("function() { ShowCashCollection(); }") AndAlso popup IsNot Nothing Then
            For Each kv In popup
                ages(kv.Key) = kv.Value
            Next
            Post("btnadvsav", ages)
        End If
    End Sub

End Class
