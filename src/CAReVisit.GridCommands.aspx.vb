' Handles the commands raised in the RptRegistration repeater, which lists doctor consultations
' with session, room, token and fees, and whose footer acts as the entry form. AddRow checks the
' footer, rebuilds a DataTable from the hidden fields of every listed item, then updates the row
' being edited or appends a new one and rebinds. EditRow copies one item into the footer and marks
' it as edited, DeleteRow rebuilds the table without the chosen row or flags it as removed when
' already saved, and ClearTxt resets the footer inputs. The items' hidden fields are the only
' source of row data, so each rebuild reads them before the repeater is rebound. Completed
' commands end with GetAmount and client scripts; exceptions are logged and reported.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Services
Imports System.Web
Imports System.Math
Imports Microsoft.VisualBasic

Partial Class Casualty_CAReVisit
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState


    ''' <summary>
    ''' Early Exit Sub statements in the validation paths skip the GetAmount call and the closing
    ''' scripts at the end of the Try block.
    ''' </summary>
    Protected Sub RptRegistration_ItemCommand(source As Object, e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles RptRegistration.ItemCommand
        Try
            Dim dt As New DataTable
            ' Running serial number, restarted at zero on each call, so the rebuilt rows are
            ' always renumbered 1, 2, 3 and so on in their current order.
            Dim slno As Integer = 0
            ' Holds the ItemSlno of the last row copied in a rebuild; AddRow adds one to it to
            ' number a newly appended row.
            Dim Itemslno As Integer = 0
            Dim gfunction As New GenFunction
            Dim DoCode As String = ""
            Dim SessionCode As String = ""
            ' Columns are added without a type, so every column holds strings; values assigned as
            ' numbers, such as Edited = 1, are stored as the text "1", the same form the hidden
            ' fields are compared with.
            dt.Columns.Add("Slno")
            dt.Columns.Add("Doctor")
            dt.Columns.Add("DoCode")
            dt.Columns.Add("Session")
            dt.Columns.Add("SessionCode")
            dt.Columns.Add("ConsultingRoom")
            dt.Columns.Add("ConRoomCode")
            dt.Columns.Add("TimeOrToken")
            dt.Columns.Add("ConsultFee")
            dt.Columns.Add("AdvFee")
            dt.Columns.Add("SpecialFee")
            dt.Columns.Add("Amount")
            dt.Columns.Add("DisPerc")
            dt.Columns.Add("DisAmount")
            dt.Columns.Add("pd_code")
            dt.Columns.Add("Removed")
            dt.Columns.Add("Saved")
            dt.Columns.Add("Edited")
            dt.Columns.Add("ItemSlno")
            dt.Columns.Add("Token")


            ' A command name not listed here changes nothing in the grid but still reaches
            ' GetAmount and the client scripts after the Select.
            Select Case e.CommandName
                Case "AddRow"

                    ' The non-consulting-day check reads the page-level hfDoCode field, not the
                    ' footer's doctor code, and a True result stops the add before any footer
                    ' validation.
                    If GetNonConsultingDays(hfDoCode.Value) Then
                        gfunction.RunScript(Me, "ShowError('Warning','Non Consulting Days');", True)
                        Exit Sub

                    End If
                    ' The footer is reached as the repeater's last child control, and its first
                    ' child holds the entry inputs; this relies on the footer template being
                    ' rendered last.
                    With RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)
                        If DirectCast(.FindControl("txtDoctor"), HtmlInputText).Value = "" Then
                            gfunction.RunScript(Me, "ShowError('Warning','Select Doctor');", False)
                            DirectCast(.FindControl("txtDoctor"), HtmlInputText).Focus()
                            Exit Sub
                        End If
                        ' A typed doctor name without a code in the hidden field means no doctor
                        ' was picked from the list, so the text is cleared to force a fresh
                        ' selection.
                        If DirectCast(.FindControl("hidFootDoCode"), HtmlInputHidden).Value = "" Then
                            gfunction.RunScript(Me, "ShowError('Warning','Select valid Doctor');", False)
                            DirectCast(.FindControl("txtDoctor"), HtmlInputText).Value = ""
                            DirectCast(.FindControl("txtDoctor"), HtmlInputText).Focus()
                            Exit Sub
                        End If
                        If DirectCast(.FindControl("txtSession"), HtmlInputText).Value = "" Then
                            gfunction.RunScript(Me, "ShowError('Warning','Select Session');", False)
                            DirectCast(.FindControl("txtSession"), HtmlInputText).Focus()
                            Exit Sub
                        End If

                        If DirectCast(.FindControl("txtConsultFee"), HtmlInputText).Value = "" Then
                            gfunction.RunScript(Me, "ShowError('Warning','Enter Consulting Fee');", False)
                            DirectCast(.FindControl("txtConsultFee"), HtmlInputText).Focus()
                            Exit Sub
                        End If
                        If DirectCast(.FindControl("txtAmount"), HtmlInputText).Value = "" Then
                            gfunction.RunScript(Me, "ShowError('Warning','Amount cannot be blank');", False)
                            DirectCast(.FindControl("txtAmount"), HtmlInputText).Focus()
                            Exit Sub
                        End If

                        ' These codes, not the visible texts, decide duplicates in the loop below
                        ' and the DoCode search after it.
                        DoCode = DirectCast(.FindControl("hidFootDoCode"), HtmlInputHidden).Value
                        SessionCode = DirectCast(.FindControl("hidFootSession"), HtmlInputHidden).Value
                        If SessionCode = "" Then
                            gfunction.RunScript(Me, "ShowError('Warning','Select valid session');", False)
                            DirectCast(.FindControl("txtSession"), HtmlInputText).Value = ""

                            DirectCast(.FindControl("txtSession"), HtmlInputText).Focus()
                            Exit Sub
                        End If
                        ' The consulting room is optional, but when text is present it must carry
                        ' a matching code; an empty room box passes with an empty code.
                        If DirectCast(.FindControl("txtConsultingRoom"), HtmlInputText).Value <> "" Then


                            If DirectCast(.FindControl("hidFootConRoomCode"), HtmlInputHidden).Value = "" Then
                                DirectCast(.FindControl("txtConsultingRoom"), HtmlInputText).Value = ""
                                DirectCast(.FindControl("txtConsultingRoom"), HtmlInputText).Focus()
                                gfunction.RunScript(Me, "ShowError('Warning','Select valid Consulting Room');", False)
                                Exit Sub
                            End If

                        End If


                    End With


                    With RptRegistration
                        dt.Clear()
                        ' Each existing item is copied into dt from its hidden fields, so the
                        ' table mirrors the grid before the footer row is merged in.
                        For i As Integer = 0 To RptRegistration.Items.Count - 1

                            ' An item with the same doctor and the same session as the footer is a
                            ' duplicate unless its Edited flag is "1", which EditRow sets on the
                            ' row now loaded in the footer. For example, footer D1/S1 against an
                            ' unedited item D1/S1 stops here, while an item D1/S2 is copied and is
                            ' then caught by the DoCode search below.
                            If (DoCode <> DirectCast(.Items(i).FindControl("hidDoCode"), HtmlInputHidden).Value) Or (SessionCode <> DirectCast(.Items(i).FindControl("hidSessionCode"), HtmlInputHidden).Value Or DirectCast(RptRegistration.Items(i).FindControl("hidEditd"), HtmlInputHidden).Value = "1") Then

                                Dim dr As DataRow

                                dr = dt.NewRow()
                                slno = slno + 1
                                dr("Slno") = slno
                                dr("Doctor") = DirectCast(.Items(i).FindControl("hidDoctor"), HtmlInputHidden).Value
                                dr("DoCode") = DirectCast(.Items(i).FindControl("hidDoCode"), HtmlInputHidden).Value
                                dr("Session") = DirectCast(.Items(i).FindControl("hidSession"), HtmlInputHidden).Value
                                dr("SessionCode") = DirectCast(.Items(i).FindControl("hidSessionCode"), HtmlInputHidden).Value
                                dr("ConsultingRoom") = DirectCast(.Items(i).FindControl("hidConsultingRoom"), HtmlInputHidden).Value
                                dr("ConRoomCode") = DirectCast(.Items(i).FindControl("hidConRoomCode"), HtmlInputHidden).Value
                                dr("TimeOrToken") = DirectCast(.Items(i).FindControl("hidTimeOrToken"), HtmlInputHidden).Value
                                dr("Token") = DirectCast(.Items(i).FindControl("hidToken"), HtmlInputHidden).Value
                                dr("ConsultFee") = DirectCast(.Items(i).FindControl("hidConsultFee"), HtmlInputHidden).Value
                                dr("AdvFee") = DirectCast(.Items(i).FindControl("hidAdvFee"), HtmlInputHidden).Value
                                dr("SpecialFee") = DirectCast(.Items(i).FindControl("hidSpecialFee"), HtmlInputHidden).Value
                                dr("Amount") = DirectCast(.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value
                                dr("DisPerc") = DirectCast(.Items(i).FindControl("hidDisPerc"), HtmlInputHidden).Value
                                dr("DisAmount") = DirectCast(.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value
                                dr("pd_code") = DirectCast(.Items(i).FindControl("hidpd_code"), HtmlInputHidden).Value
                                dr("Saved") = DirectCast(.Items(i).FindControl("hidSavd"), HtmlInputHidden).Value
                                dr("Removed") = DirectCast(.Items(i).FindControl("hidRemovd"), HtmlInputHidden).Value
                                dr("Edited") = DirectCast(.Items(i).FindControl("hidEditd"), HtmlInputHidden).Value
                                dr("ItemSlno") = DirectCast(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value

                                ' The string ItemSlno is converted to Integer here; a blank value
                                ' raises a conversion error that lands in the catch block.
                                Itemslno = dr("ItemSlno")

                                dt.Rows.Add(dr)
                            Else
                                ' The add stops on the first duplicate, leaving the grid as it
                                ' was, since dt is not bound on this path.
                                gfunction.RunScript(Me, "ShowError('Warning','Duplicate Doctor');", False)
                                With RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)
                                    DirectCast(.FindControl("txtDoctor"), HtmlInputText).Focus()
                                End With
                                Exit Sub

                            End If

                        Next

                    End With
                    With RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)

                        Dim drF As DataRow

                        ' A footer ItemSlno that matches a copied row means EditRow loaded that
                        ' row, so the existing row is updated in place rather than a new one
                        ' added.
                        If dt.Select("ItemSlno='" & DirectCast(.FindControl("hidFootItemSlno"), HtmlInputHidden).Value & "'").Count <> 0 Then




                            ' The same filter is run again to fetch the row; ItemSlno values are
                            ' expected to be unique, so the first match is the edited row.
                            drF = dt.Select("ItemSlno='" & DirectCast(.FindControl("hidFootItemSlno"), HtmlInputHidden).Value & "'").FirstOrDefault

                            drF("Edited") = 1
                        Else
                            ' This search matches on doctor code only, so a doctor already listed
                            ' under any session cannot be added a second time.
                            If dt.Select("DoCode='" & DirectCast(.FindControl("hidFootDoCode"), HtmlInputHidden).Value & "'").Count = 0 Then
                                drF = dt.NewRow()
                                slno = slno + 1
                                drF("SlNo") = slno
                                drF("Saved") = 0
                                drF("Removed") = 0
                                drF("Edited") = 0
                                ' The new row is numbered from the last copied item, not the
                                ' largest: items 1, 2, 3 give 4, and an empty grid gives 0 + 1 =
                                ' 1.
                                drF("ItemSlno") = Itemslno + 1

                            Else
                                gfunction.RunScript(Me, "ShowError('Warning','Doctor Already added');", False)
                                DirectCast(.FindControl("txtDoctor"), HtmlInputText).Focus()
                                Exit Sub

                            End If

                        End If


                        ' These footer values overwrite every data column of drF, which for an
                        ' edited row replaces its old doctor, session, room, fees and discounts.
                        drF("Doctor") = DirectCast(.FindControl("txtDoctor"), HtmlInputText).Value
                        drF("DoCode") = DirectCast(.FindControl("hidFootDoCode"), HtmlInputHidden).Value
                        drF("Session") = DirectCast(.FindControl("txtSession"), HtmlInputText).Value
                        drF("SessionCode") = DirectCast(.FindControl("hidFootSession"), HtmlInputHidden).Value
                        drF("ConsultingRoom") = DirectCast(.FindControl("txtConsultingRoom"), HtmlInputText).Value
                        drF("ConRoomCode") = DirectCast(.FindControl("hidFootConRoomCode"), HtmlInputHidden).Value
                        drF("TimeOrToken") = DirectCast(.FindControl("txtTimeOrToken"), HtmlInputText).Value
                        drF("Token") = DirectCast(.FindControl("hidFoottoken"), HtmlInputHidden).Value
                        drF("ConsultFee") = DirectCast(.FindControl("txtConsultFee"), HtmlInputText).Value
                        drF("AdvFee") = DirectCast(.FindControl("txtAdvFee"), HtmlInputText).Value
                        drF("SpecialFee") = DirectCast(.FindControl("txtSpecialFee"), HtmlInputText).Value
                        drF("Amount") = DirectCast(.FindControl("txtAmount"), HtmlInputText).Value
                        drF("DisPerc") = DirectCast(.FindControl("hidFootDisPerc"), HtmlInputHidden).Value
                        drF("DisAmount") = DirectCast(.FindControl("hidFootDisAmt"), HtmlInputHidden).Value
                        ' The discount values come from hidden footer fields, since the footer has
                        ' no visible inputs for them in the checks above.
                        drF("pd_code") = DirectCast(.FindControl("hidfootpd_code"), HtmlInputHidden).Value
                        ' A row taken from dt for editing already belongs to the table, even
                        ' when its doctor was changed, so only a new (detached) row is added.
                        If drF.RowState = DataRowState.Detached Then

                            dt.Rows.Add(drF)
                        End If
                    End With

                    ' AcceptChanges marks every row Unchanged; it follows the RowState test, which
                    ' relies on a new row still being Detached.
                    dt.AcceptChanges()
                    RptRegistration.DataSource = dt
                    ' DataBind recreates the items and the footer from dt, so the footer inputs
                    ' are rebuilt and controls found before this call no longer belong to the
                    ' page.
                    RptRegistration.DataBind()

                    ' Focus must be set on the footer found after the rebind, because the earlier
                    ' footer controls were replaced.
                    RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0).FindControl("txtDoctor").Focus()
                    ' Sets an "Added" flag in view state, which keeps it across postbacks of this
                    ' page.
                    ViewState("Added") = "Y"
                ' EditRow loads the item whose ItemSlno equals the command argument into the
                ' footer; the list itself is not rebound here.
                Case "EditRow"
                    With RptRegistration
                        dt.Clear()
                        For ItemINdex As Integer = 0 To RptRegistration.Items.Count - 1
                            ' CommandArgument is an Object, so this comparison is late-bound
                            ' against the hidden ItemSlno string.
                            If e.CommandArgument = DirectCast(.Items(ItemINdex).FindControl("hidItemSlno"), HtmlInputHidden).Value Then
                                With RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)
                                    DirectCast(.FindControl("txtDoctor"), HtmlInputText).Value = DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidDoctor"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("hidFootDoCode"), HtmlInputHidden).Value = DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidDoCode"), HtmlInputHidden).Value
                                    ' The doctor code is written to both footer hidden fields,
                                    ' hidFootDoCode and hdfFootDoctor, and the session code
                                    ' likewise to two fields below.
                                    DirectCast(.FindControl("hdfFootDoctor"), HtmlInputHidden).Value = DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidDoCode"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("txtSession"), HtmlInputText).Value = DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidSession"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("hidFootSession"), HtmlInputHidden).Value = DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidSessionCode"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("hdffootSessionCode"), HtmlInputHidden).Value = DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidSessionCode"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("txtConsultingRoom"), HtmlInputText).Value = DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidConsultingRoom"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("txtTimeOrToken"), HtmlInputText).Value = DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidTimeOrToken"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("hidFoottoken"), HtmlInputHidden).Value = DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidToken"), HtmlInputHidden).Value
                                    ' A blank fee is first replaced with a formatted zero in the
                                    ' item's own hidden field, so both the footer and the item
                                    ' carry the number. With decimalCount 2, a blank becomes
                                    ' "0.00" and "150" becomes "150.00".
                                    If String.IsNullOrEmpty(DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidConsultFee"), HtmlInputHidden).Value) Then
                                        DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidConsultFee"), HtmlInputHidden).Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                                    End If

                                    DirectCast(.FindControl("txtConsultFee"), HtmlInputText).Value = FormatNumber(DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidConsultFee"), HtmlInputHidden).Value, Convert.ToInt32(decimalCount))
                                    If String.IsNullOrEmpty(DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidAdvFee"), HtmlInputHidden).Value) Then
                                        DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidAdvFee"), HtmlInputHidden).Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                                    End If

                                    DirectCast(.FindControl("txtAdvFee"), HtmlInputText).Value = FormatNumber(DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidAdvFee"), HtmlInputHidden).Value, Convert.ToInt32(decimalCount))
                                    If String.IsNullOrEmpty(DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidSpecialFee"), HtmlInputHidden).Value) Then
                                        DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidSpecialFee"), HtmlInputHidden).Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                                    End If

                                    DirectCast(.FindControl("txtSpecialFee"), HtmlInputText).Value = FormatNumber(DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidSpecialFee"), HtmlInputHidden).Value, Convert.ToInt32(decimalCount))
                                    If String.IsNullOrEmpty(DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidAmount"), HtmlInputHidden).Value) Then
                                        DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidAmount"), HtmlInputHidden).Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                                    End If

                                    DirectCast(.FindControl("txtAmount"), HtmlInputText).Value = FormatNumber(DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidAmount"), HtmlInputHidden).Value, Convert.ToInt32(decimalCount))
                                    ' Blank discount values become zero in the footer only; the
                                    ' item's hidden discount fields stay blank.
                                    If String.IsNullOrEmpty(DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidDisPerc"), HtmlInputHidden).Value) Then
                                        DirectCast(.FindControl("hidFootDisPerc"), HtmlInputHidden).Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                                    Else
                                        DirectCast(.FindControl("hidFootDisPerc"), HtmlInputHidden).Value = FormatNumber(DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidDisPerc"), HtmlInputHidden).Value, Convert.ToInt32(decimalCount))
                                    End If
                                    If String.IsNullOrEmpty(DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidDisAmt"), HtmlInputHidden).Value) Then
                                        DirectCast(.FindControl("hidFootDisAmt"), HtmlInputHidden).Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                                    Else
                                        DirectCast(.FindControl("hidFootDisAmt"), HtmlInputHidden).Value = FormatNumber(DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidDisAmt"), HtmlInputHidden).Value, Convert.ToInt32(decimalCount))
                                    End If

                                    DirectCast(.FindControl("hidfootpd_code"), HtmlInputHidden).Value = DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidpd_code"), HtmlInputHidden).Value
                                    ' Copying ItemSlno into the footer links it to this row, which
                                    ' the next AddRow finds at the ItemSlno search and updates in
                                    ' place.
                                    DirectCast(.FindControl("hidFootItemSlno"), HtmlInputHidden).Value = DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidItemSlno"), HtmlInputHidden).Value
                                    ' Setting Edited to "1" exempts this row from the duplicate
                                    ' check in AddRow, so saving it back with the same doctor and
                                    ' session is allowed.
                                    DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidEditd"), HtmlInputHidden).Value = "1"
                                    Dim SelectedRow As HtmlTableRow
                                    ' The highlight goes to the row control of the item that
                                    ' raised the command, and only when that item has a doctor
                                    ' code.
                                    SelectedRow = e.Item.FindControl("rwSeleceted")
                                    If DirectCast(RptRegistration.Items(ItemINdex).FindControl("hidDoCode"), HtmlInputHidden).Value <> "" Then
                                        SelectedRow.Style(HtmlTextWriterStyle.BackgroundColor) = "#FFCBA4"
                                    End If

                                End With
                            End If
                        Next


                    End With

                    ' The footer row is looked up from the repeater's last control and shown so
                    ' the loaded values can be changed.
                    Dim trfoot As HtmlTableRow = RptRegistration.Controls(RptRegistration.Controls.Count - 1).FindControl("trFooter")
                    trfoot.Visible = True

                    ' Runs the client-side BlockEditing script after the row is loaded into the
                    ' footer.
                    gfunction.RunScript(Me, "BlockEditing();", True)

                ' DeleteRow rebuilds the list without the chosen row, unless that row is already
                ' saved.
                Case "DeleteRow"
                    With RptRegistration
                        dt.Clear()
                        For ItemINdex As Integer = 0 To RptRegistration.Items.Count - 1
                            ' An item is kept if it is not the target or if it is saved. For
                            ' example, with items 1, 2, 3 and item 2 unsaved, deleting 2 keeps 1
                            ' and 3 as Slno 1 and 2 while their ItemSlno stay 1 and 3; if item 2
                            ' is saved, it is kept as well.
                            If e.CommandArgument <> DirectCast(.Items(ItemINdex).FindControl("hidItemSlno"), HtmlInputHidden).Value Or DirectCast(.Items(ItemINdex).FindControl("hidSavd"), HtmlInputHidden).Value = "1" Then

                                Dim dr As DataRow

                                dr = dt.NewRow()
                                slno = slno + 1
                                dr("Slno") = slno
                                dr("Doctor") = DirectCast(.Items(ItemINdex).FindControl("hidDoctor"), HtmlInputHidden).Value
                                dr("DoCode") = DirectCast(.Items(ItemINdex).FindControl("hidDoCode"), HtmlInputHidden).Value
                                dr("Session") = DirectCast(.Items(ItemINdex).FindControl("hidSession"), HtmlInputHidden).Value
                                dr("SessionCode") = DirectCast(.Items(ItemINdex).FindControl("hidSessionCode"), HtmlInputHidden).Value
                                dr("ConsultingRoom") = DirectCast(.Items(ItemINdex).FindControl("hidConsultingRoom"), HtmlInputHidden).Value
                                dr("ConRoomCode") = DirectCast(.Items(ItemINdex).FindControl("hidConRoomCode"), HtmlInputHidden).Value
                                dr("TimeOrToken") = DirectCast(.Items(ItemINdex).FindControl("hidTimeOrToken"), HtmlInputHidden).Value
                                dr("Token") = DirectCast(.Items(ItemINdex).FindControl("hidToken"), HtmlInputHidden).Value
                                dr("DisPerc") = DirectCast(.Items(ItemINdex).FindControl("hidDisPerc"), HtmlInputHidden).Value
                                dr("DisAmount") = DirectCast(.Items(ItemINdex).FindControl("hidDisAmt"), HtmlInputHidden).Value

                                ' Fees are reformatted with decimalCount decimals as the rows are
                                ' rebuilt. A blank advance or special fee becomes 0; any other
                                ' non-numeric hidden value throws and ends up in the catch below.
                                dr("ConsultFee") = FormatNumber(DirectCast(.Items(ItemINdex).FindControl("hidConsultFee"), HtmlInputHidden).Value, Convert.ToInt32(decimalCount))
                                dr("AdvFee") = FormatNumber(IIf(DirectCast(.Items(ItemINdex).FindControl("hidAdvFee"), HtmlInputHidden).Value = "", "0", DirectCast(.Items(ItemINdex).FindControl("hidAdvFee"), HtmlInputHidden).Value), Convert.ToInt32(decimalCount))
                                dr("SpecialFee") = FormatNumber(IIf(DirectCast(.Items(ItemINdex).FindControl("hidSpecialFee"), HtmlInputHidden).Value = "", "0", DirectCast(.Items(ItemINdex).FindControl("hidSpecialFee"), HtmlInputHidden).Value), Convert.ToInt32(decimalCount))
                                dr("Amount") = FormatNumber(DirectCast(.Items(ItemINdex).FindControl("hidAmount"), HtmlInputHidden).Value, Convert.ToInt32(decimalCount))
                                dr("pd_code") = DirectCast(.Items(ItemINdex).FindControl("hidpd_code"), HtmlInputHidden).Value

                                dr("Saved") = DirectCast(.Items(ItemINdex).FindControl("hidSavd"), HtmlInputHidden).Value


                                dr("Edited") = DirectCast(.Items(ItemINdex).FindControl("hidEditd"), HtmlInputHidden).Value


                                ' A saved target row stays in the table with Removed set to 1, so
                                ' it remains available to whatever later processes saved rows;
                                ' other rows keep their existing Removed value.
                                If e.CommandArgument = DirectCast(.Items(ItemINdex).FindControl("hidItemSlno"), HtmlInputHidden).Value And DirectCast(.Items(ItemINdex).FindControl("hidSavd"), HtmlInputHidden).Value = "1" Then
                                    dr("Removed") = 1
                                Else
                                    dr("Removed") = DirectCast(.Items(ItemINdex).FindControl("hidRemovd"), HtmlInputHidden).Value

                                End If
                                dr("ItemSlno") = DirectCast(.Items(ItemINdex).FindControl("hidItemSlno"), HtmlInputHidden).Value

                                Itemslno = dr("ItemSlno")
                                dt.Rows.Add(dr)
                            End If
                        Next


                        dt.AcceptChanges()
                        RptRegistration.DataSource = dt
                        ' Rebinding replaces the footer as well, so the focus call after it looks
                        ' the footer up again.
                        RptRegistration.DataBind()
                        RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0).FindControl("txtDoctor").Focus()
                    End With

                ' ClearTxt resets only the visible footer inputs, with the fees set to a formatted
                ' zero; the footer's hidden codes and ItemSlno keep their values.
                Case "ClearTxt"

                    With RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)
                        DirectCast(.FindControl("txtDoctor"), HtmlInputText).Value = ""
                        DirectCast(.FindControl("txtSession"), HtmlInputText).Value = ""
                        DirectCast(.FindControl("txtConsultingRoom"), HtmlInputText).Value = ""
                        DirectCast(.FindControl("txtTimeOrToken"), HtmlInputText).Value = ""
                        DirectCast(.FindControl("txtConsultFee"), HtmlInputText).Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                        DirectCast(.FindControl("txtAdvFee"), HtmlInputText).Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                        DirectCast(.FindControl("txtSpecialFee"), HtmlInputText).Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                        DirectCast(.FindControl("txtAmount"), HtmlInputText).Value = FormatNumber(0, Convert.ToInt32(decimalCount))


                    End With
            End Select
            ' GetAmount runs after every command that reaches this point, including ClearTxt and
            ' EditRow, which do not change the rows.
            GetAmount()
            ' The date-format and control-disabling scripts are run again after each completed
            ' command.
            gfunction.RunScript(Me, "SetDateFormat();CntrlDisable();", True)

        Catch ex As Exception

            Dim gfn As New GenFunction
            ' The exception is written to the log, with the method name and the requested URL,
            ' and shown to the user.
            gfn.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl & "", ex, "", "")
            ' The message is JavaScript-encoded so quotes or line breaks in it cannot end the
            ' ShowError string literal early.
            gfn.RunScript(Me, "ShowError('Error','" & HttpUtility.JavaScriptStringEncode(ex.Message) & "');", False)
        End Try



    End Sub

End Class
