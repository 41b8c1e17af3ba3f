Partial Public Class EMR_PatientSearch

    '''<summary>
    '''DivRightCloseButton control.
    '''</summary>
    Protected WithEvents DivRightCloseButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''hdnPtCode control.
    '''</summary>
    Protected WithEvents hdnPtCode As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hdnPageSize control.
    '''</summary>
    Protected WithEvents hdnPageSize As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtSearchPatientID control.
    '''</summary>
    Protected WithEvents txtSearchPatientID As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtSearchMobile control.
    '''</summary>
    Protected WithEvents txtSearchMobile As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtSearchFullName control.
    '''</summary>
    Protected WithEvents txtSearchFullName As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtSearchGender control.
    '''</summary>
    Protected WithEvents txtSearchGender As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtSearchAge control.
    '''</summary>
    Protected WithEvents txtSearchAge As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''chkVisitWiseSearch control.
    '''</summary>
    Protected WithEvents chkVisitWiseSearch As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''divChkBoxVisitWiseSearch control.
    '''</summary>
    Protected WithEvents divChkBoxVisitWiseSearch As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtSearchDOB control.
    '''</summary>
    Protected WithEvents txtSearchDOB As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtSearchEmail control.
    '''</summary>
    Protected WithEvents txtSearchEmail As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtSearchNationality control.
    '''</summary>
    Protected WithEvents txtSearchNationality As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtSearchNationalId control.
    '''</summary>
    Protected WithEvents txtSearchNationalId As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''selOPIPFilter control.
    '''</summary>
    Protected WithEvents selOPIPFilter As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''ddlDays control.
    '''</summary>
    Protected WithEvents ddlDays As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''btnSearch control.
    '''</summary>
    Protected WithEvents btnSearch As Global.System.Web.UI.HtmlControls.HtmlButton

    '''<summary>
    '''btnClear control.
    '''</summary>
    Protected WithEvents btnClear As Global.System.Web.UI.HtmlControls.HtmlButton

    '''<summary>
    '''UpdatePanel1 control.
    '''</summary>
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''AppSearch control.
    '''</summary>
    Protected WithEvents AppSearch As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divLoadMessage control.
    '''</summary>
    Protected WithEvents divLoadMessage As Global.System.Web.UI.UpdateProgress

    '''<summary>
    '''grdPatients control.
    '''</summary>
    Protected WithEvents grdPatients As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''SearchListDiv control.
    '''</summary>
    Protected WithEvents SearchListDiv As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''GrdViewOPVisitSearch control.
    '''</summary>
    Protected WithEvents GrdViewOPVisitSearch As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''GrdViewIPVisitSearch control.
    '''</summary>
    Protected WithEvents GrdViewIPVisitSearch As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''SearchListByVisitDiv control.
    '''</summary>
    Protected WithEvents SearchListByVisitDiv As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''UpdatePanel2 control.
    '''</summary>
    Protected WithEvents UpdatePanel2 As Global.System.Web.UI.UpdatePanel

End Class
