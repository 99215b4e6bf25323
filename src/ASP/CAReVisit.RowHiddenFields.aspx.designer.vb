Namespace ASP
Partial Public Class casualty_carevisit_aspx
    Inherits Global.Casualty_CAReVisit

    ''' <summary>
    ''' Returns a new cell on every call, so each repeater row gets its own instance, never a shared
    ''' one.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control36() As System.Web.UI.HtmlControls.HtmlTableCell
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlTableCell

        __ctrl = New System.Web.UI.HtmlControls.HtmlTableCell("td")

        ' Width 10% is relative to the enclosing table. Right alignment makes amounts of different
        ' lengths end on the same edge.
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width:10%;text-align: right;")

        Dim __ctrl1 As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control37()
        ' The literal becomes the cell's child content, and it is the only child this method adds.
        CType(__ctrl, System.Web.UI.IParserAccessor).AddParsedSubObject(__ctrl1)

        Return __ctrl
    End Function

    ''' <summary>
    ''' Builds a literal whose only varying text is the row's amount. The static strings around it
    ''' are whitespace only.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control39() As System.Web.UI.DataBoundLiteralControl
        ' (2, 1) means two static strings and one data-bound string. Every index passed to
        ' SetStaticString and SetDataBoundString below must stay inside these counts.
        Dim __ctrl As New System.Web.UI.DataBoundLiteralControl(2, 1)
        __ctrl.SetStaticString(0, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            ")
        __ctrl.SetStaticString(1, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            " & _
                                  Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            ")
        ' The amount is filled in only when DataBinding fires for this literal. Without a DataBind
        ' call, slot 0 is never set here.
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control39
        Return __ctrl
    End Function
    ''' <summary>
    ''' sender is the literal that raised DataBinding. The handler is public so that AddressOf in
    ''' the builder can reach it.
    ''' </summary>
    Public Sub __DataBind__control39(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim BL As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        ' The cast assumes this literal sits inside a Repeater item template. Anywhere else the
        ' binding container is another type and the cast throws InvalidCastException.
        Container = CType(BL.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Slot 0 is the literal's only data-bound slot. It renders between static strings 0 and 1,
        ' so the amount sits between the two runs of line-break padding. Convert.ToString with
        ' CurrentCulture formats it by the thread culture: 1234.5 shows as "1234.5" under en-US
        ' and "1234,5" under a comma-decimal culture. A DBNull or Nothing amount shows as an empty
        ' string.
        BL.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("Amount"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control40() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        ' Every row repeats the ID "hidDoctor". Each RepeaterItem is its own naming container, so
        ' the rendered id and name get a per-row prefix and do not collide. Server code has to
        ' look the field up per item with FindControl.
        __ctrl.ID = "hidDoctor"

        ' Value is set only here, and this runs when DataBind reaches the row. After a postback
        ' that does not rebind, Value holds whatever the browser posted for this field.
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control40

        Return __ctrl
    End Function
    Public Sub __DataBinding__control40(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TargetControl As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        TargetControl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(TargetControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Container.DataItem is read late-bound by column name. A missing column fails at bind
        ' time rather than at compile time. A DBNull doctor becomes an empty string.
        TargetControl.Value = System.Convert.ToString(Container.DataItem("Doctor"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control41() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        __ctrl.ID = "hidDoCode"

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control41

        Return __ctrl
    End Function
    Public Sub __DataBinding__control41(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TargetControl As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        TargetControl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(TargetControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' "DoCode" is a column separate from "Doctor". The row carries both, and each field keeps
        ' its own value.
        TargetControl.Value = System.Convert.ToString(Container.DataItem("DoCode"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control42() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        __ctrl.ID = "hidSession"

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control42

        Return __ctrl
    End Function
    Public Sub __DataBinding__control42(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TargetControl As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        TargetControl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(TargetControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        TargetControl.Value = System.Convert.ToString(Container.DataItem("Session"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control43() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        __ctrl.ID = "hidSessionCode"

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control43

        Return __ctrl
    End Function
    Public Sub __DataBinding__control43(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TargetControl As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        TargetControl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(TargetControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' "SessionCode" is bound alongside "Session". Changing one column does not update the
        ' other.
        TargetControl.Value = System.Convert.ToString(Container.DataItem("SessionCode"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control44() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        __ctrl.ID = "hidConsultingRoom"

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control44

        Return __ctrl
    End Function
    Public Sub __DataBinding__control44(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TargetControl As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        TargetControl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(TargetControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        TargetControl.Value = System.Convert.ToString(Container.DataItem("ConsultingRoom"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control45() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        __ctrl.ID = "hidConRoomCode"

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control45

        Return __ctrl
    End Function
    Public Sub __DataBinding__control45(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TargetControl As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        TargetControl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(TargetControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' The field ID hidConRoomCode differs from nothing in the column name "ConRoomCode" except
        ' the prefix. Keep the column string in step with the data source.
        TargetControl.Value = System.Convert.ToString(Container.DataItem("ConRoomCode"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control46() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        __ctrl.ID = "hidTimeOrToken"

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control46

        Return __ctrl
    End Function
    Public Sub __DataBinding__control46(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TargetControl As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        TargetControl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(TargetControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' If "TimeOrToken" holds a DateTime, its text follows the current culture's date and time
        ' patterns. The text then differs between cultures for the same value.
        TargetControl.Value = System.Convert.ToString(Container.DataItem("TimeOrToken"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control47() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        __ctrl.ID = "hidToken"

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control47

        Return __ctrl
    End Function
    Public Sub __DataBinding__control47(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TargetControl As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        TargetControl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(TargetControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' "Token" and "TimeOrToken" are separate columns, and both are emitted for every row.
        TargetControl.Value = System.Convert.ToString(Container.DataItem("Token"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control48() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        __ctrl.ID = "hidConsultFee"

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control48

        Return __ctrl
    End Function
    Public Sub __DataBinding__control48(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TargetControl As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        TargetControl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(TargetControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Fees are written in the request culture's number format, so code that reads the posted
        ' value must parse with that same culture. For example, 150.75 becomes "150,75" under a
        ' comma-decimal culture, and Decimal.Parse with the invariant culture reads that text as
        ' 15075, because the comma is taken as a group separator.
        TargetControl.Value = System.Convert.ToString(Container.DataItem("ConsultFee"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control49() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        __ctrl.ID = "hidAdvFee"

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control49

        Return __ctrl
    End Function
    Public Sub __DataBinding__control49(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TargetControl As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        TargetControl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(TargetControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Same culture rule as the consult fee: the advance fee text uses the request culture's
        ' decimal separator.
        TargetControl.Value = System.Convert.ToString(Container.DataItem("AdvFee"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control50() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        __ctrl.ID = "hidSpecialFee"

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control50

        Return __ctrl
    End Function
    Public Sub __DataBinding__control50(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TargetControl As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        TargetControl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(TargetControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Same culture rule as the consult fee: the special fee text uses the request culture's
        ' decimal separator.
        TargetControl.Value = System.Convert.ToString(Container.DataItem("SpecialFee"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control51() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        __ctrl.ID = "hidAmount"

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control51

        Return __ctrl
    End Function
    Public Sub __DataBinding__control51(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TargetControl As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        TargetControl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(TargetControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' This reads the same "Amount" column as the visible cell bound in __DataBind__control39.
        ' Renaming the column means changing both strings, or the cell and the hidden field stop
        ' agreeing.
        TargetControl.Value = System.Convert.ToString(Container.DataItem("Amount"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control52() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        __ctrl.ID = "hidDisPerc"

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control52

        Return __ctrl
    End Function
    Public Sub __DataBinding__control52(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TargetControl As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        TargetControl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(TargetControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' The discount percentage is formatted with the current culture. A value of 12.5 posts as
        ' "12,5" under a comma-decimal culture.
        TargetControl.Value = System.Convert.ToString(Container.DataItem("DisPerc"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control53() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        __ctrl.ID = "hidDisAmt"

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control53

        Return __ctrl
    End Function
    Public Sub __DataBinding__control53(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TargetControl As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        TargetControl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(TargetControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' The field ID says DisAmt but the column read is "DisAmount". The string here must match
        ' the data source's column name, not the control ID. If no such column exists, binding
        ' fails for the whole repeater.
        TargetControl.Value = System.Convert.ToString(Container.DataItem("DisAmount"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control54() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        __ctrl.ID = "hidSavd"

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control54

        Return __ctrl
    End Function
    Public Sub __DataBinding__control54(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TargetControl As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        TargetControl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(TargetControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' The flag goes out as the column's string form. A Boolean column gives "True" or "False",
        ' which do not depend on culture, and a numeric column gives digits. Any script or server
        ' code testing this value must compare against that exact text.
        TargetControl.Value = System.Convert.ToString(Container.DataItem("Saved"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control55() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        __ctrl.ID = "hidRemovd"

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control55

        Return __ctrl
    End Function
    Public Sub __DataBinding__control55(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TargetControl As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        TargetControl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(TargetControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' The ID hidRemovd reads the column "Removed". The string must track the data source's
        ' column name.
        TargetControl.Value = System.Convert.ToString(Container.DataItem("Removed"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control56() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        __ctrl.ID = "hidEditd"

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control56

        Return __ctrl
    End Function
    Public Sub __DataBinding__control56(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TargetControl As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        TargetControl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(TargetControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' The ID hidEditd reads the column "Edited". The string must track the data source's
        ' column name.
        TargetControl.Value = System.Convert.ToString(Container.DataItem("Edited"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control57() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        __ctrl.ID = "hidItemSlno"

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control57

        Return __ctrl
    End Function
    Public Sub __DataBinding__control57(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TargetControl As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        TargetControl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(TargetControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' A whole-number item number formats without group separators, so 1200 stays "1200" in
        ' every culture.
        TargetControl.Value = System.Convert.ToString(Container.DataItem("ItemSlno"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control58() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()

        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        __ctrl.ID = "hidpd_code"

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control58

        Return __ctrl
    End Function
    Public Sub __DataBinding__control58(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TargetControl As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        TargetControl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(TargetControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' The ID hidpd_code reads "Pd_Code". Whether the name matches is decided by the data
        ' item's lookup, not by this string's casing alone.
        TargetControl.Value = System.Convert.ToString(Container.DataItem("Pd_Code"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

End Class
End Namespace
