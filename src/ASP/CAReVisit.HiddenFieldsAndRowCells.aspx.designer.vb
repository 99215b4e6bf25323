Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    Partial Public Class casualty_carevisit_aspx
        Inherits Global.Casualty_CAReVisit

        ''' <summary>
        ''' Each builder below creates one hidden field for the visit's state. It stores the new
        ''' instance in the page field before setting it up, so server code and the control tree use
        ''' the same object. The ID must stay equal to the markup id, because lookups and posted
        ''' values are keyed by it.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfDocDate() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ' Assigned first, so the page field is never left pointing at an older instance when
            ' this builder runs.
            hfDocDate = ctrl
            ' Ties the control to this page as its template owner, so relative paths and resources
            ' resolve against the page.
            ctrl.TemplateControl = Me
            ' Writes the type into the attribute collection, so the rendered input carries
            ' type="hidden" even if other attributes are replaced.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' On postback the browser's value for this name replaces whatever was set here.
            ' Because the page sits in a content region, the rendered client id may have a
            ' container prefix.
            ctrl.ID = "hfDocDate"
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfmenu() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hfmenu = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfmenu"
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfSessionCode() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hfSessionCode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfSessionCode"
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfregpdcode() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hfregpdcode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfregpdcode"
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfconpdcode() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hfconpdcode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfconpdcode"
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfrenpdcode() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hfrenpdcode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfrenpdcode"
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfadvpdcode() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hfadvpdcode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfadvpdcode"
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfmlcpdcode() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hfmlcpdcode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfmlcpdcode"
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfsplpdcode() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hfsplpdcode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfsplpdcode"
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhdnrpcslno() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnrpcslno = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnrpcslno"
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfPatientID() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hfPatientID = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfPatientID"
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfvisitslno() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hfvisitslno = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfvisitslno"
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfuserCode() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hfuserCode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfuserCode"
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfBLCode() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hfBLCode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfBLCode"
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhidNewIns() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidNewIns = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' This is the only hidden field given an explicit initial value here, matching the
            ' markup value attribute. The other fields start with no value until code or a
            ' postback sets one.
            ctrl.Value = ""
            ctrl.ID = "hidNewIns"
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfblockstatus() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hfblockstatus = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfblockstatus"
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhdnTriage() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnTriage = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnTriage"
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhdnTotConAmt() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnTotConAmt = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnTotConAmt"
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhdndecimalcount() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdndecimalcount = ctrl
            ctrl.TemplateControl = Me
            ' Setting the ID before or after the type attribute has the same result. The attribute
            ' and the ID are stored separately.
            ctrl.ID = "hdndecimalcount"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhdnedit() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnedit = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnedit"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' The selector buttons are rendered with display:none and type "button". They submit
        ''' nothing on their own and are not visible, so any click has to come from client script.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlbtDoctor() As HtmlInputButton
            Dim result As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btDoctor = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btDoctor"
            ctrl.Value = "Select"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ' Removing this style makes the button visible in the page layout.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlbtSession() As HtmlInputButton
            Dim result As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btSession = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btSession"
            ctrl.Value = "Select"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Unlike the other selectors, this button has no NewButton class and shows the text
        ''' "button". This makes no difference while it stays hidden.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlbtSex() As HtmlInputButton
            Dim result As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btSex = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btSex"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.Value = "button"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            result = ctrl
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlbtnloadRefby() As HtmlInputButton
            Dim result As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnloadRefby = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnloadRefby"
            ctrl.Value = "Select"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Adds one block of static markup to the given container. The text is read from the page's
        ''' string resource and is not held in this code.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Sub __BuildControl__control18(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' The two numbers locate the text inside that resource and must stay paired with it.
            ' If they are changed alone, the wrong or truncated markup is emitted.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(77048, 2497, True))
        End Sub

        ''' <summary>
        ''' One literal per row value. It holds two fixed strings and one bound slot, and renders as
        ''' fixed 0, bound 0, fixed 1. The same shape repeats for every column below.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control23() As DataBoundLiteralControl
            Dim result As DataBoundLiteralControl
            ' (2, 1) means two static strings and one data-bound string. Using an index outside
            ' these counts when setting a string fails.
            Dim literal As New DataBoundLiteralControl(2, 1)
            ' The newline and indentation around the value are collapsed or trimmed by the browser
            ' inside a table cell. They do not shift the centred or right-aligned text.
            literal.SetStaticString(0, vbCrLf & "                                            ")
            literal.SetStaticString(1, vbCrLf & "                                        ")
            ' The value is filled in only when DataBind reaches this literal. Before that, or if
            ' binding never runs, the cell shows only whitespace.
            AddHandler literal.DataBinding, AddressOf __DataBind__control23
            result = literal
            Return result
        End Function

        ''' <summary>
        ''' Runs once per repeater row during DataBind. Every bound column handler follows this same
        ''' pattern.
        ''' </summary>
        Public Sub __DataBind__control23(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' The literal must sit inside a Repeater item template. If its binding container is
            ' another kind of control, the cast throws. If there is no container, the next line
            ' fails on Nothing.
            item = CType(target.BindingContainer, RepeaterItem)
            ' DataItem is read late-bound by column name. Each row source must expose a "Slno"
            ' field spelled exactly this way, or binding fails at run time. A Nothing or DBNull
            ' value becomes an empty cell, not an error.
            target.SetDataBoundString(0, Convert.ToString(item.DataItem("Slno"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Row cell for the serial number. Its width and alignment copy the "#" header, so the rows
        ''' line up with the header table.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control22() As HtmlTableCell
            Dim result As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            ' The row widths copy the header widths: 2 + 19 + 15 + 10 + 10 + 10 + 10 + 10 = 86%.
            ' If a header width changes, the matching row width must change with it.
            CType(cell, IAttributeAccessor).SetAttribute("style", "text-align:center;width:2%")
            Dim literal As DataBoundLiteralControl = __BuildControl__control23()
            Dim parser As IParserAccessor = cell
            ' Places the bound literal as the cell's only child, so the cell's content is exactly
            ' that literal's output.
            parser.AddParsedSubObject(literal)
            result = cell
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control25() As DataBoundLiteralControl
            Dim result As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.SetStaticString(0, vbCrLf & "                                            ")
            literal.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control25
            result = literal
            Return result
        End Function

        Public Sub __DataBind__control25(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            item = CType(target.BindingContainer, RepeaterItem)
            ' The doctor name is written out exactly as the row gives it, with no trimming or
            ' formatting.
            target.SetDataBoundString(0, Convert.ToString(item.DataItem("Doctor"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control24() As HtmlTableCell
            Dim result As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("style", "width:19%;text-align: left")
            Dim literal As DataBoundLiteralControl = __BuildControl__control25()
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(literal)
            result = cell
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control27() As DataBoundLiteralControl
            Dim result As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.SetStaticString(0, vbCrLf & "                                            ")
            literal.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control27
            result = literal
            Return result
        End Function

        Public Sub __DataBind__control27(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            item = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(item.DataItem("Session"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control26() As HtmlTableCell
            Dim result As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("style", "width:15%;text-align: left")
            Dim literal As DataBoundLiteralControl = __BuildControl__control27()
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(literal)
            result = cell
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control29() As DataBoundLiteralControl
            Dim result As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.SetStaticString(0, vbCrLf & "                                            ")
            literal.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control29
            result = literal
            Return result
        End Function

        Public Sub __DataBind__control29(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            item = CType(target.BindingContainer, RepeaterItem)
            ' The consulting room has no fallback text. A row without a room shows a blank cell.
            target.SetDataBoundString(0, Convert.ToString(item.DataItem("ConsultingRoom"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control28() As HtmlTableCell
            Dim result As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("style", "width:10%;text-align: left")
            Dim literal As DataBoundLiteralControl = __BuildControl__control29()
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(literal)
            result = cell
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control31() As DataBoundLiteralControl
            Dim result As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.SetStaticString(0, vbCrLf & "                                            ")
            literal.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control31
            result = literal
            Return result
        End Function

        Public Sub __DataBind__control31(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            item = CType(target.BindingContainer, RepeaterItem)
            ' Time or token shares one column, so the row source decides which of the two it puts
            ' in "TimeOrToken".
            target.SetDataBoundString(0, Convert.ToString(item.DataItem("TimeOrToken"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control30() As HtmlTableCell
            Dim result As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            ' This row cell is centred, while the matching header cell is left-aligned.
            CType(cell, IAttributeAccessor).SetAttribute("style", "width:10%;text-align: center;")
            Dim literal As DataBoundLiteralControl = __BuildControl__control31()
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(literal)
            result = cell
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control33() As DataBoundLiteralControl
            Dim result As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.SetStaticString(0, vbCrLf & "                                            ")
            literal.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control33
            result = literal
            Return result
        End Function

        Public Sub __DataBind__control33(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            item = CType(target.BindingContainer, RepeaterItem)
            ' Fees are turned into text with the current thread culture and the value's default
            ' format. Under a culture that uses a comma separator, 1250.5 shows as "1250,5". The
            ' decimal count field on this page is not applied here, so the number of decimals
            ' follows the value itself. A Decimal 150.00 keeps "150.00", while a Double 150 shows
            ' "150".
            target.SetDataBoundString(0, Convert.ToString(item.DataItem("ConsultFee"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control32() As HtmlTableCell
            Dim result As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("style", "width:10%;text-align: right;")
            Dim literal As DataBoundLiteralControl = __BuildControl__control33()
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(literal)
            result = cell
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control35() As DataBoundLiteralControl
            Dim result As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.SetStaticString(0, vbCrLf & "                                            ")
            literal.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control35
            result = literal
            Return result
        End Function

        Public Sub __DataBind__control35(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            item = CType(target.BindingContainer, RepeaterItem)
            ' Same formatting rule as the consultation fee. A missing advance fee shows a blank
            ' cell, not zero.
            target.SetDataBoundString(0, Convert.ToString(item.DataItem("AdvFee"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control34() As HtmlTableCell
            Dim result As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("style", "width:10%; text-align: right;")
            Dim literal As DataBoundLiteralControl = __BuildControl__control35()
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(literal)
            result = cell
            Return result
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control37() As DataBoundLiteralControl
            Dim result As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.SetStaticString(0, vbCrLf & "                                            ")
            literal.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control37
            result = literal
            Return result
        End Function

        Public Sub __DataBind__control37(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            item = CType(target.BindingContainer, RepeaterItem)
            ' Same formatting rule as the other fees. Because these are plain strings, nothing on
            ' this page adds the three fees together.
            target.SetDataBoundString(0, Convert.ToString(item.DataItem("SpecialFee"), CultureInfo.CurrentCulture))
        End Sub

    End Class

End Namespace
