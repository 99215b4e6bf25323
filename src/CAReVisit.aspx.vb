' Declares the code-behind for an ASP.NET page (it inherits System.Web.UI.Page) by binding its
' server controls to typed fields and setting up per-request working state. The Protected
' WithEvents fields map one-to-one onto controls with the same IDs in the page markup. The private
' fields and the class-level Dim variables hold the helper objects, data rows, codes and decimal
' amounts that the page's logic reads and writes during one request. ASP.NET builds a new page
' object for every request, full postbacks included, so none of these fields keeps its value from
' one request to the next.
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web
Imports System.Web.UI.HtmlControls
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Web.Services
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports EMR.CRMBLL
Imports System.Math
Imports System.Web.HttpServerUtility
Imports System.Web.Script.Serialization

Partial Class Casualty_CAReVisit
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' ASP.NET assigns each control field by matching the field name to the control's id in the
    ''' markup. Renaming either side alone leaves the field Nothing at run time. WithEvents lets
    ''' methods attach to the control's events with Handles clauses.
    ''' </summary>
    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead
    ''' <summary>
    ''' The UpdatePanel and UpdateProgress controls declared below need a ScriptManager on the same
    ''' page to do partial-page postbacks.
    ''' </summary>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents updateProgress1 As Global.System.Web.UI.UpdateProgress
    Protected WithEvents LblPatId As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' HtmlInputText controls expose what the user typed through Value. The WebControls
    ''' DropDownList and CheckBox fields use SelectedValue and Checked instead.
    ''' </summary>
    Protected WithEvents txtPatientID As Global.System.Web.UI.HtmlControls.HtmlInputText
    ''' <summary>
    ''' Hidden inputs post their Value back with the form. They can carry data across postbacks, but
    ''' the client can read and change them, so their contents arrive as untyped strings.
    ''' </summary>
    Protected WithEvents hdPunslno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnbkslno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdntime As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdntoken As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnapptime As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnautodob As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdntabid As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnvisitcount As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnisseparate As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents lblRegDate As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtRegDate As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtDate As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents lblVisit As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtVisitNo As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents Label6 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtBillNo As Global.System.Web.UI.HtmlControls.HtmlInputText
    ''' <summary>
    ''' On a postback, a DropDownList's selection is restored only if its items are rebuilt, or kept
    ''' in view state, before the posted value is applied.
    ''' </summary>
    Protected WithEvents cmbPatientType As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents cmbPaymentType As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents cmbChartFor As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents lblcreditlimit As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents cmbtitle As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents lblCustomer As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtFirstName As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtSurname As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents cmbGender As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents txtDOB As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtAgeYears As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtAgeMonths As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtAgeDays As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtAdd1 As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtAdd3 As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtAdd4 As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtCity As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents hidCity As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents chkMLC As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents ChkCrsCns As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents cmbcrRefBy As Global.System.Web.UI.WebControls.DropDownList
    ''' <summary>
    ''' HtmlInputRadioButton controls form a mutually exclusive group only when they share the same
    ''' Name in the markup. Each one reports its own Checked state.
    ''' </summary>
    Protected WithEvents OPtImedte As Global.System.Web.UI.HtmlControls.HtmlInputRadioButton
    Protected WithEvents OPtObser As Global.System.Web.UI.HtmlControls.HtmlInputRadioButton
    Protected WithEvents OPtWait As Global.System.Web.UI.HtmlControls.HtmlInputRadioButton
    Protected WithEvents OPtDismis As Global.System.Web.UI.HtmlControls.HtmlInputRadioButton
    Protected WithEvents OPtExptnt As Global.System.Web.UI.HtmlControls.HtmlInputRadioButton
    Protected WithEvents divtriage As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divtriagemaster As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtDistEmirates As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents hidDistEmirates As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents txtNationality As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents hidNationality As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdgrowscount As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents chkMLCForPatient As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents txtMLCAmount As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents registrationlablId As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtRegRenewalAmt As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtMobile As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtHomePhone As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtWhoBrought As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents hfmhcode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfoucode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfDoCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfopdcCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfDocDate As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfmenu As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfSessionCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfregpdcode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfconpdcode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfrenpdcode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfadvpdcode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfmlcpdcode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfsplpdcode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnrpcslno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfPatientID As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfvisitslno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfuserCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfBLCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidNewIns As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfblockstatus As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnTriage As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnTotConAmt As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdndecimalcount As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnedit As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents btDoctor As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btSession As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btSex As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnloadRefby As Global.System.Web.UI.HtmlControls.HtmlInputButton
    ''' <summary>
    ''' A Repeater renders one template block per row of its data source. Controls inside items are
    ''' reached through each item's FindControl, not through fields on this class.
    ''' </summary>
    Protected WithEvents RptRegistration As Global.System.Web.UI.WebControls.Repeater
    Protected WithEvents lblTotPayable As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divimgSearch As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnRegistration As Global.System.Web.UI.HtmlControls.HtmlInputSubmit
    Protected WithEvents btnRegClose As Global.System.Web.UI.HtmlControls.HtmlInputSubmit
    Protected WithEvents btnadvsav As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btPatientSearch As Global.System.Web.UI.HtmlControls.HtmlInputButton
    ''' <summary>
    ''' Only the controls inside an UpdatePanel are re-rendered on an asynchronous postback. Changes
    ''' to controls outside it made during such a request do not reach the browser.
    ''' </summary>
    Protected WithEvents UpdatePanel2 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents txtpatpayPOP As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtcashPOP As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtcheqPOP As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtcreditPOP As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtcashsettle As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents ddlBankpymt As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents cardnoPOP As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txttotalsettle As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtchqnoPOP As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtcardnmPOP As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents lblretnamt As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtreturnamt As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtchqdatePOP As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtexpdatePOP As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtaccnoPOP As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtauthcodePOP As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtbanknmPOP As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents ddlBank As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents ddlSwipe As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents btnok As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents popupdate As Global.System.Web.UI.UpdatePanel
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Not initialized here, so it stays Nothing until code assigns it. Using it before that raises
    ''' a NullReferenceException.
    ''' </summary>
    Private _appSetting As AppSettings
    ''' <summary>
    ''' Helper objects created with New in a field initializer are built fresh for each page
    ''' instance, which means once per request.
    ''' </summary>
    Private _genfun As New GenFunction
    Private _SettingsBLL As New SettingsBLL
    ''' <summary>
    ''' The two DTO instances start empty on every request. Data placed in them does not survive
    ''' into the next postback unless it is stored somewhere else.
    ''' </summary>
    Private _visitDto As New CANewRegVisitDto
    Private _patientDto As New CANewRegPatientDto
    ''' <summary>
    ''' Holds Nothing until a row is assigned. A new row can only come from a DataTable's NewRow,
    ''' which gives it that table's columns.
    ''' </summary>
    Private _Dtprow As DataRow
    ''' <summary>
    ''' Starts as a DataTable with no columns and no rows. Columns must be added before rows can
    ''' hold values.
    ''' </summary>
    Private _DtProList As New DataTable
    ''' <summary>
    ''' Declared as Decimal although it holds a count. Using it as a digit count, for example with
    ''' Math.Round, needs a conversion to Integer.
    ''' </summary>
    Private decimalCount As Decimal
    ''' <summary>
    ''' Defaults to Date.MinValue (1 January 0001) until assigned. Comparisons against it before
    ''' assignment will see that value.
    ''' </summary>
    Private billDate As Date
    ''' <summary>
    ''' Class-level Dim is Private in VB. These code strings start as empty strings, not Nothing, so
    ''' checks such as = "" are true before assignment.
    ''' </summary>
    Dim reg_pd_code As String = ""
    Dim con_pd_code As String = ""
    Dim ren_pd_code As String = ""
    Dim adv_pd_code As String = ""
    Dim mlc_pd_code As String = ""
    Dim spl_pd_code As String = ""
    ''' <summary>
    ''' These serial-number values are kept as strings, so any arithmetic or ordering on them needs
    ''' an explicit conversion first.
    ''' </summary>
    Dim rpc_sl_no As String = ""
    Dim vsc_sl_no As String = ""
    Dim ins_sl_no As String = ""
    ''' <summary>
    ''' False until set during the request.
    ''' </summary>
    Dim isrenewal As Boolean = False
    ''' <summary>
    ''' Declared as String but initialized with the Integer 0. VB converts this implicitly to the
    ''' string "0", which requires Option Strict Off. Numeric use relies on converting back again.
    ''' </summary>
    Dim renewalFee As String = 0
    ''' <summary>
    ''' Integer fields default to 0, so a token that is read before it is assigned comes back as 0.
    ''' </summary>
    Dim token As Integer
    ''' <summary>
    ''' Each Decimal amount starts at 0 for every request. Running totals such as totfee have to be
    ''' rebuilt from their parts each time rather than carried over from an earlier postback.
    ''' </summary>
    Dim regFee As Decimal = 0
    Dim advFee As Decimal = 0
    Dim splFee As Decimal = 0
    ''' <summary>
    ''' Decimal arithmetic on these totals is exact in base ten. For example, 0.1D + 0.2D equals
    ''' 0.3D exactly, which floating-point types do not give.
    ''' </summary>
    Dim totconfee As Decimal = 0
    Dim totadvfee As Decimal = 0
    Dim totSPfee As Decimal = 0
    Dim totfee As Decimal = 0
    ''' <summary>
    ''' Holds Date.MinValue until assigned. Computing an interval from it before assignment produces
    ''' a span of about two thousand years rather than an error.
    ''' </summary>
    Dim PatientrenewalDate As Date

    ''' <summary>
    ''' Both values are strings that start empty. Code that treats them as flags or numbers must
    ''' handle the empty case before converting.
    ''' </summary>
    Dim ptc_feetype As String = ""
    Dim ptc_addregfee As String = ""
End Class
