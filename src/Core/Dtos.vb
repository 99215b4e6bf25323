Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>The visit being saved: its doctors come from the receipt lines.</summary>
    Public Class CANewRegVisitDto
        ''' <summary>
        ''' Appointment booking serial, saved as bk_slno of a new visit; 0 is stored as null,
        ''' meaning the visit has no booking.
        ''' </summary>
        Public Property App_BkSlno As Long
        ''' <summary>
        ''' True saves vsc_ent as C and false as N; GetCrossConsultationDetails finds only visits
        ''' saved with C.
        ''' </summary>
        Public Property CrosVst As Boolean
        ''' <summary>
        ''' Serial of the referring visit of a cross consultation; empty is stored as null, and any
        ''' other text must cast to an integer in the database or the save fails.
        ''' </summary>
        Public Property CvRefVscSlno As String = ""
        ''' <summary>
        ''' Referring doctor code; empty is stored as null.
        ''' </summary>
        Public Property Cvrefdocode As String = ""
        Public Property DoctorCode As String = ""
        Public Property EmergencyVisit As Boolean
        ''' <summary>
        ''' Hospital of a new visit; visit numbers are counted per hospital, so vs_no is one more
        ''' than the largest in this hospital.
        ''' </summary>
        Public Property HospitalCode As String = ""
        Public Property InsuranceNo As String = ""
        ''' <summary>
        ''' Saved as vsc_mlc, Y or N, on both new and edited visits.
        ''' </summary>
        Public Property MLC As Boolean
        Public Property NewInsurance As Boolean
        Public Property Old_Docode As String = ""
        Public Property PatientNo As String = ""
        Public Property SchemeCode As String = ""
        ''' <summary>
        ''' Saved as vsc_triage on both new and edited visits.
        ''' </summary>
        Public Property TriageCat As String = ""
        ''' <summary>
        ''' Written as us_code of the visit only when the visit is created.
        ''' </summary>
        Public Property UserCode As String = ""
        ''' <summary>
        ''' Saved as vsc_whobrought.
        ''' </summary>
        Public Property VSC_WHOBROUGHT As String = ""
        ''' <summary>
        ''' Only its date part is kept: the save adds the current clock time, and that value becomes
        ''' the visit time, the day of the duplicate-visit check and the patient's renewal date.
        ''' </summary>
        Public Property VisitDate As Date
        Public Property VisitNo As String = ""
        ''' <summary>
        ''' Read only when the receipt already has a serial number; it must then be integer text
        ''' naming the visit to update.
        ''' </summary>
        Public Property VisitSlNo As String = ""
        Public Property VisitSlNoUnique As String = ""
        ''' <summary>
        ''' Counter code, written only when the visit is created.
        ''' </summary>
        Public Property cn_Code As String = ""
        Public Property doc_ConType As String = ""
        Public Property isseparatebill As String = ""
        Public Property mh_Code As String = ""
        Public Property priority As String = ""
        Public Property pt_No As String = ""
        Public Property rpc_sLno As String = ""
        Public Property vsc_AdvbkFee As String = ""
        Public Property vsc_Entry As String = ""
        Public Property vsc_FinYear As String = ""
        Public Property vsc_First As String = ""
        ''' <summary>
        ''' vsc_InHouse, vsc_Machine, vsc_Module and vsc_OsUser are written when the visit is
        ''' created and are not touched when it is edited.
        ''' </summary>
        Public Property vsc_InHouse As String = ""
        Public Property vsc_Ind As String = ""
        Public Property vsc_Machine As String = ""
        Public Property vsc_Module As String = ""
        Public Property vsc_OsUser As String = ""
        Public Property vsc_Patient As String = ""
        Public Property vsc_RoomCode As String = ""
        ''' <summary>
        ''' Empty is stored as null in vsc_type.
        ''' </summary>
        Public Property vsc_Type As String = ""
        Public Property vsc_confeeRenewd As String = ""
        Public Property vsn_Order As Integer
    End Class

    ''' <summary>The patient's details as the screen holds them when the visit is saved.</summary>
    Public Class CANewRegPatientDto
        Public Property DO_CODE As String = ""
        Public Property DayAge As Integer
        Public Property DistEmiratesCode As String = ""
        ''' <summary>
        ''' Stored in ptc_loadd2, between PtAddress1 in ptc_loadd1 and PtAddress3 in ptc_loadd3.
        ''' </summary>
        Public Property Emirates As String = ""
        Public Property Foreigner As String = ""
        ''' <summary>
        ''' mh_code of a new patient row.
        ''' </summary>
        Public Property HospitalCode As String = ""
        Public Property MonthAge As Integer
        ''' <summary>
        ''' Written to pt_code on insert and again on every save; empty is stored as null.
        ''' </summary>
        Public Property PatientType As String = ""
        Public Property PtAddress1 As String = ""
        Public Property PtAddress3 As String = ""
        Public Property PtAddress4 As String = ""
        ''' <summary>
        ''' Stored in ptc_region, with PtRegionCode in ptc_regioncode.
        ''' </summary>
        Public Property PtCity As String = ""
        ''' <summary>
        ''' Date.MinValue is stored as null.
        ''' </summary>
        Public Property PtDOB As Date
        Public Property PtDate As Date
        Public Property PtFirstName As String = ""
        Public Property PtFullName As String = ""
        Public Property PtGender As String = ""
        ''' <summary>
        ''' Stored as ptc_lophone.
        ''' </summary>
        Public Property PtHomePhone As String = ""
        Public Property PtMiddleName As String = ""
        Public Property PtMobile As String = ""
        Public Property PtNationality As String = ""
        Public Property PtNationalityCode As String = ""
        ''' <summary>
        ''' Key of the patient row: inserted for a new patient, and used to count his visits, stamp
        ''' the visit and receipt, and update him at the end of each save.
        ''' </summary>
        Public Property PtNo As String = ""
        Public Property PtRegionCode As String = ""
        Public Property PtcInsurance As String = ""
        Public Property Ptc_Patient As String = ""
        Public Property Ptc_Type As String = ""
        Public Property Rpc_Type As String = ""
        ''' <summary>
        ''' Empty is stored as null in sa_code.
        ''' </summary>
        Public Property SalutationCode As String = ""
        Public Property UserCode As String = ""
        Public Property YearAge As Integer
        Public Property mhcode As String = ""
        Public Property ptCode As String = ""
        ''' <summary>
        ''' Written as ptc_mlc on insert and again on every save.
        ''' </summary>
        Public Property ptmlc As String = ""
        ''' <summary>
        ''' A value above 0 moves the patient's renewal date ptd_renw to the visit date; 0 or less
        ''' leaves it as it was.
        ''' </summary>
        Public Property ptnRegFee As Decimal
        ''' <summary>
        ''' Written to ptn_total on every save.
        ''' </summary>
        Public Property ptnTotal As Decimal
    End Class

    ''' <summary>A receipt master, or one of its lines. Dates left at Date.MinValue are stored as null.</summary>
    Public Class CANewRegReceiptDto
        Public Property APBK_BKSLNO As String = ""
        ''' <summary>
        ''' Bkc_Code, Bp_Code, Sw_Code and Rpc_Banktranstype are stored as null when empty.
        ''' </summary>
        Public Property Bkc_Code As String = ""
        Public Property Bl_Code As String = ""
        Public Property Bp_Code As String = ""
        Public Property CardAmt As Decimal
        Public Property Cmt_Code As String = ""
        Public Property Cn_Code As String = ""
        Public Property Cu_Code As String = ""
        Public Property Da_Code As String = ""
        Public Property Dc_Code As String = ""
        ''' <summary>
        ''' Doctor of a receipt line; on a per-doctor line it is also the doctor of the visit_doctor
        ''' row. Empty is stored as null.
        ''' </summary>
        Public Property Do_Code As String = ""
        Public Property Ins_SlNo As String = ""
        Public Property IsEdited As Boolean
        Public Property IsPortalRegistration As String = ""
        Public Property IsRemoved As Boolean
        Public Property IsSaved As Boolean
        ''' <summary>
        ''' Hospital of a new receipt master; receipt numbers rp_no are counted per hospital.
        ''' </summary>
        Public Property Mh_Code As String = ""
        Public Property MultiHospitalCode As String = ""
        Public Property PUN_SLNO As String = ""
        ''' <summary>
        ''' Empty is stored as null in the line's pd_code.
        ''' </summary>
        Public Property Pd_Code As String = ""
        Public Property Pt_No As String = ""
        Public Property Ptc_Name As String = ""
        Public Property Rpc_AccNo As String = ""
        Public Property Rpc_Banktranstype As String = ""
        ''' <summary>
        ''' Written when the receipt master is created and again by the update shared with the edit
        ''' path.
        ''' </summary>
        Public Property Rpc_Cacr As String = ""
        Public Property Rpc_CanRemark As String = ""
        Public Property Rpc_Cancel As String = ""
        Public Property Rpc_CardAppCode As String = ""
        Public Property Rpc_CardName As String = ""
        Public Property Rpc_CardNo As String = ""
        Public Property Rpc_CashType As String = ""
        Public Property Rpc_CcAuthCode As String = ""
        Public Property Rpc_Cnt As Integer
        ''' <summary>
        ''' Line code stored as rpc_code; Getactfeedetailscount counts only lines coded RG or RN
        ''' with a positive gross amount.
        ''' </summary>
        Public Property Rpc_Code As String = ""
        Public Property Rpc_CollPrint As String = ""
        Public Property Rpc_EmpCode As String = ""
        Public Property Rpc_Ent As String = ""
        Public Property Rpc_FinYear As String = ""
        Public Property Rpc_InHouse As String = ""
        Public Property Rpc_Machine As String = ""
        Public Property Rpc_Module As String = ""
        Public Property Rpc_Name As String = ""
        Public Property Rpc_No As String = ""
        Public Property Rpc_OpdCode As String = ""
        Public Property Rpc_OsUser As String = ""
        Public Property Rpc_Patient As String = ""
        Public Property Rpc_Scheme As String = ""
        ''' <summary>
        ''' Empty means a new visit and receipt; otherwise integer text of the receipt being edited.
        ''' The save writes the serial back here, so after a new save it holds the new number.
        ''' </summary>
        Public Property Rpc_SlNo As String = ""
        Public Property Rpc_Type As String = ""
        ''' <summary>
        ''' Rpd_ChqDate, Rpd_ExpiryDate and rpd_colldate pass through DateOrNull, so Date.MinValue
        ''' becomes null.
        ''' </summary>
        Public Property Rpd_ChqDate As Date
        ''' <summary>
        ''' Date of a new receipt master; it is not rewritten when the receipt is edited.
        ''' </summary>
        Public Property Rpd_Date As Date
        Public Property Rpd_ExpiryDate As Date
        Public Property Rpn_AdjPaid As Decimal
        Public Property Rpn_AdjReceived As Decimal
        Public Property Rpn_Balance As Decimal
        Public Property Rpn_BalanceCashReturn As Decimal
        Public Property Rpn_Card As Decimal
        Public Property Rpn_Cash As Decimal
        Public Property Rpn_Cheque As Decimal
        Public Property Rpn_Collected As Decimal
        Public Property Rpn_CollectedCash As Decimal
        Public Property Rpn_Copayment As Decimal
        Public Property Rpn_CopaymentPer As Decimal
        Public Property Rpn_Credit As Decimal
        Public Property Rpn_Deduct As Decimal
        Public Property Rpn_DisAmt As Decimal
        ''' <summary>
        ''' Stored as the line's rpn_disper.
        ''' </summary>
        Public Property Rpn_DisPerc As Decimal
        Public Property Rpn_GroAmt As Decimal
        ''' <summary>
        ''' On a per-doctor line it is also the doctor's fee, vsc_fees.
        ''' </summary>
        Public Property Rpn_NetAmt As Decimal
        Public Property Rpn_OutStand As Decimal
        Public Property Rpn_PtPayable As Decimal
        Public Property Rpn_Refund As Decimal
        Public Property Rpn_TotCoPayment As Decimal
        Public Property Rpn_TotDeduct As Decimal
        Public Property Sa_Code As String = ""
        Public Property Sc_Code As String = ""
        Public Property Sw_Code As String = ""
        Public Property Us_Code As String = ""
        ''' <summary>
        ''' Written as us_code of the receipt master.
        ''' </summary>
        Public Property UserCode As String = ""
        ''' <summary>
        ''' Appointment time of a per-doctor line; Date.MinValue is stored as null.
        ''' </summary>
        Public Property VSD_APPTIME As Date
        Public Property VSD_TOAPPTIME As Date
        Public Property Vsc_SlNo As String = ""
        Public Property emergency As String = ""
        Public Property firstname As String = ""
        ''' <summary>
        ''' Room of a per-doctor line; empty is stored as null.
        ''' </summary>
        Public Property roomcode As String = ""
        Public Property rp_no As String = ""
        Public Property rpc_colluscode As String = ""
        Public Property rpd_colldate As Date
        ''' <summary>
        ''' Session of a per-doctor line; together with Do_Code it is what the duplicate-visit check
        ''' looks up.
        ''' </summary>
        Public Property sessioncode As String = ""
        Public Property slno As Integer
        ''' <summary>
        ''' Token as text; empty is stored as null, and other text must cast to an integer in the
        ''' database.
        ''' </summary>
        Public Property tokenno As String = ""
    End Class

    Public Class HospitalDto
        Public Property HospitalCode As String = ""
        Public Property HospitalName As String = ""
        Public Property HospitalDecimal As Integer
    End Class

    Public Class HospitalSettingsDto
        Public Property DefaultPatientType As String = ""
    End Class

    Public Class PatientDto
        Public Property Ptc_Patient As String = ""
        Public Property Foreigner As String = ""
        Public Property PtServiceNo As String = ""
        Public Property PtcInsurance As String = ""
        Public Property PtcInsuranceCompany As String = ""
    End Class

    Public Class ReceiptDTO
        Public Property Do_Code As String = ""
    End Class

    Public Class VisitDto
        Public Property DoctorCode As String = ""
    End Class

End Namespace
