' Code-behind for a casualty revisit page that builds its triage choice from master data and
' reloads a referral list on request. LoadTriage reads triage rows through CASettingsBLL and turns
' them into a group of coloured radio buttons written into divtriagemaster. When no rows exist, it
' shows the divtriage block instead. The btnloadRefby postback does nothing itself and hands off
' to fillCrsConDoc.
Imports System.Data.OleDb
Imports System.Web
Imports System.Web.HttpContext
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Web.UI.HtmlControls
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Converters
Imports System.Web.Services
Imports System.Math
Imports System.Text
Imports System.Web.Script.Services
Imports System.Web.Script.Serialization
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Web.Configuration
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

Partial Class Casualty_CAReVisit
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs on postback when btnloadRefby is clicked; its only work is the call to fillCrsConDoc.
    ''' </summary>
    Protected Sub btnloadRefby_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnloadRefby.ServerClick
        Me.fillCrsConDoc()

    End Sub
    ''' <summary>
    ''' Builds the triage radio group as raw HTML and switches which of the two triage containers is
    ''' visible, depending on whether master rows exist.
    ''' </summary>
    Private Sub LoadTriage()

        Dim domain As New CASettingsBLL()
        Dim dtTriage As New DataTable()
        Dim sbtriage As New StringBuilder()
        Dim iSort As Integer = 1
        ' hdnTriage is cleared on every call, before any rows are read.
        hdnTriage.Value = ""
        ' Each returned row is expected to supply TriageDefault, color and TriageName columns.
        dtTriage = domain.LoadTriageMaster("")
        If dtTriage.Rows.Count > 0 Then
            divtriage.Visible = False
            divtriagemaster.Visible = True

            ' Each row's TriageDefault code picks one of five fixed radio ids (I, O, W, D, E). The
            ' label's for attribute reuses that id, so clicking the coloured label selects its
            ' radio. The shared name OPtTriage makes the browser allow a single choice. A row with
            ' any other code adds no markup.
            For Each dr As DataRow In dtTriage.Rows

                If (dr("TriageDefault") = "I") Then
                    ' iSort counts rows, not emitted buttons, so only the first row can start
                    ' checked. If row 1 has an unmatched code and row 2 has code I, no button
                    ' starts checked.
                    If iSort = 1 Then
                        sbtriage.AppendLine("<input type='radio' id='OPtImedte' value='" & dr("TriageDefault") & "'  name='OPtTriage' checked='checked'/>")
                    Else
                        sbtriage.AppendLine("<input type='radio' id='OPtImedte' value='" & dr("TriageDefault") & "'  name='OPtTriage'/>")
                    End If
                    sbtriage.AppendLine("<label for='OPtImedte' class='TriageLblStyle' style='background-color:" & dr("color") & ";cursor:pointer;border:1px solid;" & "border-color:" & dr("color") & "'><b>" & dr("TriageName") & "</b></label>")
                ElseIf (dr("TriageDefault") = "O") Then
                    If iSort = 1 Then
                        sbtriage.AppendLine("<input type='radio' id='OPtObser' runat='server' value='" & dr("TriageDefault") & "' name='OPtTriage' checked='checked'/>")
                    Else
                        sbtriage.AppendLine("<input type='radio' id='OPtObser' runat='server' value='" & dr("TriageDefault") & "'   name='OPtTriage'/>")
                    End If

                    sbtriage.AppendLine("<label for='OPtObser' class='TriageLblStyle' style='background-color:" & dr("color") & ";cursor:pointer;border:1px solid;" & "border-color:" & dr("color") & "'><b>" & dr("TriageName") & "</b></label>")

                ElseIf (dr("TriageDefault") = "W") Then
                    If iSort = 1 Then
                        sbtriage.AppendLine("<input type='radio' id='OPtWait' value='" & dr("TriageDefault") & "' name='OPtTriage' checked='checked'/>")
                    Else
                        sbtriage.AppendLine("<input type='radio' id='OPtWait' value='" & dr("TriageDefault") & "' name='OPtTriage'/>")
                    End If
                    sbtriage.AppendLine("<label for='OPtWait' class='TriageLblStyle' style='background-color:" & dr("color") & ";cursor:pointer;border:1px solid;" & "border-color:" & dr("color") & "'><b>" & dr("TriageName") & "</b></label>")

                ElseIf (dr("TriageDefault") = "D") Then
                    If iSort = 1 Then
                        sbtriage.AppendLine("<input type='radio' id='OPtDismis' value='" & dr("TriageDefault") & "'  name='OPtTriage' checked='checked'/>")
                    Else
                        sbtriage.AppendLine("<input type='radio' id='OPtDismis' value='" & dr("TriageDefault") & "' name='OPtTriage'/>")
                    End If
                    sbtriage.AppendLine("<label for='OPtDismis' class='TriageLblStyle' style='background-color:" & dr("color") & ";cursor:pointer;border:1px solid;" & "border-color:" & dr("color") & "'><b>" & dr("TriageName") & "</b></label>")

                ElseIf (dr("TriageDefault") = "E") Then
                    If iSort = 1 Then
                        sbtriage.AppendLine("<input type='radio' id='OPtExptnt' value='" & dr("TriageDefault") & "'  name='OPtTriage' checked='checked'/>")
                    Else
                        sbtriage.AppendLine("<input type='radio' id='OPtExptnt' value='" & dr("TriageDefault") & "'  name='OPtTriage'/>")
                    End If
                    ' The E label differs from the other four by also forcing white text over its
                    ' background colour.
                    sbtriage.AppendLine("<label for='OPtExptnt' class='TriageLblStyle' style='background-color:" & dr("color") & ";cursor:pointer;border:1px solid;color:white;" & "border-color:" & dr("color") & "'><b>" & dr("TriageName") & "</b></label>")

                End If
                ' Incremented for every row, matched or not, which is what the checked test above
                ' relies on.
                iSort = iSort + 1
            Next

            sbtriage.AppendLine("<br/>")
            ' The built markup replaces the whole content of divtriagemaster.
            divtriagemaster.InnerHtml = sbtriage.ToString()

        Else
            ' With no master rows, the fallback divtriage block is shown and the generated
            ' container is hidden.
            divtriage.Visible = True
            divtriagemaster.Visible = False
        End If

    End Sub
End Class
