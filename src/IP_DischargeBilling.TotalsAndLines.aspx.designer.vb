Option Strict On
Option Explicit On


Partial Public Class IP_DischargeBilling
    Inherits System.Web.UI.Page

    '''<summary>
    '''hidptpay control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidptpay As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtvatcess2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtvatcess2 As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Hidden1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Hidden1 As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtnetcramnt control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtnetcramnt As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''hidnetcramt control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidnetcramt As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtcopayamttopup control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtcopayamttopup As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''lblcustomertopup control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblcustomertopup As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtcredittopup control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtcredittopup As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''tbTopup control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents tbTopup As Global.System.Web.UI.HtmlControls.HtmlTable

    '''<summary>
    '''chkKeepAdvance control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkKeepAdvance As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''chkAllAdvance control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkAllAdvance As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''lblSendApproval control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblSendApproval As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''chkSendApproval control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkSendApproval As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''imgPhoto control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents imgPhoto As Global.System.Web.UI.HtmlControls.HtmlImage

    '''<summary>
    '''txtdate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtdate As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtadmdate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtadmdate As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''hidAdmit control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidAdmit As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtdisdate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtdisdate As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''hidDischarge control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidDischarge As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''lblcancel control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblcancel As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''rrbtn control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rrbtn As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''serbtn control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents serbtn As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''visbtn control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents visbtn As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''surbtn control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents surbtn As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''advbtn control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents advbtn As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''phybtn control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents phybtn As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''prcbtn control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents prcbtn As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''allocBtn control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents allocBtn As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''btnPackBilling control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnPackBilling As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''chgbtn control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chgbtn As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''chkCategoryTotal control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkCategoryTotal As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''divCatwiseTotal control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divCatwiseTotal As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''rptcrdetails control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rptcrdetails As Global.System.Web.UI.WebControls.Repeater

    '''<summary>
    '''MainTOTGROSS control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MainTOTGROSS As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''MainTOTDSC control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MainTOTDSC As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''MainTOTNETAMNT control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MainTOTNETAMNT As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''MainTOTPTPAYTAX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MainTOTPTPAYTAX As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''tdPtpaytax control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents tdPtpaytax As Global.System.Web.UI.HtmlControls.HtmlTableCell

    '''<summary>
    '''MainTOTCREAMNTTAX control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MainTOTCREAMNTTAX As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''tdCredittax control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents tdCredittax As Global.System.Web.UI.HtmlControls.HtmlTableCell

    '''<summary>
    '''MainTOTPTPAY control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MainTOTPTPAY As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''MainTOTCREAMNT control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MainTOTCREAMNT As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''MainTOTPKAMNT control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MainTOTPKAMNT As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''MainTOTPKADJAMNT control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MainTOTPKADJAMNT As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''MainTotInsch control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MainTotInsch As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''MainTotNonInsch control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MainTotNonInsch As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''MainTotInscr control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MainTotInscr As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''MainTotNonInscr control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MainTotNonInscr As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidMaintotGross control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidMaintotGross As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidMaintotDisc control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidMaintotDisc As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidMaintotNetamt control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidMaintotNetamt As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidMaintotCrAmt control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidMaintotCrAmt As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidMainPtpay control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidMainPtpay As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidMaintotPkamt control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidMaintotPkamt As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidMaintotptpaytax control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidMaintotptpaytax As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidMaintotcreamnttax control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidMaintotcreamnttax As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidcmd control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidcmd As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''divinsurance control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divinsurance As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divscheme control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divscheme As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divCoveredAll control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divCoveredAll As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divchangeroom control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divchangeroom As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblSettlement control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblSettlement As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtSettlement control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtSettlement As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtDiscount control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtDiscount As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''lblCreditLimit control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblCreditLimit As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''btnAttach control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnAttach As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnnew control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnnew As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnsearch control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnsearch As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnprint control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnprint As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btndelete control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btndelete As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnSave control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnSave As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnclose control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnclose As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnSearchClear control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnSearchClear As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btDeleteBill control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btDeleteBill As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''hfCancelledStatus control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hfCancelledStatus As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hfreason control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hfreason As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidPackReason control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidPackReason As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hfDacode control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hfDacode As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hfcopabased control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hfcopabased As Global.System.Web.UI.HtmlControls.HtmlInputHidden
End Class
