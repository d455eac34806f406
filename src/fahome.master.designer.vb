Partial Public Class FA_FAHome

    '''<summary>
    '''Masterhead control.
    '''</summary>
    Protected WithEvents Masterhead As Global.System.Web.UI.WebControls.ContentPlaceHolder

    '''<summary>
    '''ScriptManager_Master1 control.
    '''</summary>
    Protected WithEvents ScriptManager_Master1 As Global.System.Web.UI.ScriptManager

    '''<summary>
    '''lblUserName control.
    '''</summary>
    Protected WithEvents lblUserName As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtPassword control.
    '''</summary>
    Protected WithEvents txtPassword As Global.System.Web.UI.HtmlControls.HtmlInputPassword

    '''<summary>
    '''btnContinue control.
    '''</summary>
    Protected WithEvents btnContinue As Global.System.Web.UI.HtmlControls.HtmlButton

    '''<summary>
    '''hdnIdleTime control.
    '''</summary>
    Protected WithEvents hdnIdleTime As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidHideHome control.
    '''</summary>
    Protected WithEvents hidHideHome As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnPageAutoRefresh control.
    '''</summary>
    Protected WithEvents hdnPageAutoRefresh As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnCentralHosp control.
    '''</summary>
    Protected WithEvents hdnCentralHosp As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''lblHospital control.
    '''</summary>
    Protected WithEvents lblHospital As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblHospitalAddress control.
    '''</summary>
    Protected WithEvents lblHospitalAddress As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblModuleTitle control.
    '''</summary>
    Protected WithEvents lblModuleTitle As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''liOpList control.
    '''</summary>
    Protected WithEvents liOpList As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''DivTopHeader control.
    '''</summary>
    Protected WithEvents DivTopHeader As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''hdnEnableStopconsult control.
    '''</summary>
    Protected WithEvents hdnEnableStopconsult As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''divHomeMenu control.
    '''</summary>
    Protected WithEvents divHomeMenu As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''hdnRefStatus control.
    '''</summary>
    Protected WithEvents hdnRefStatus As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnDocCode control.
    '''</summary>
    Protected WithEvents hdnDocCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnDocCodeTemp control.
    '''</summary>
    Protected WithEvents hdnDocCodeTemp As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnNSCode control.
    '''</summary>
    Protected WithEvents hdnNSCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnOPIP control.
    '''</summary>
    Protected WithEvents hdnOPIP As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnDocName control.
    '''</summary>
    Protected WithEvents hdnDocName As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnMISPage control.
    '''</summary>
    Protected WithEvents hdnMISPage As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hdnAutoRefresh control.
    '''</summary>
    Protected WithEvents hdnAutoRefresh As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''divReportMenuSelector control.
    '''</summary>
    Protected WithEvents divReportMenuSelector As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Updatepanel_Master1 control.
    '''</summary>
    Protected WithEvents Updatepanel_Master1 As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''DivDashBoardInfo control.
    '''</summary>
    Protected WithEvents DivDashBoardInfo As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''DivRights control.
    '''</summary>
    Protected WithEvents DivRights As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''btnCommonProc control.
    '''</summary>
    Protected WithEvents btnCommonProc As Global.System.Web.UI.HtmlControls.HtmlButton

    '''<summary>
    '''menuContainer control.
    '''</summary>
    Protected WithEvents menuContainer As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divLeftMenu control.
    '''</summary>
    Protected WithEvents divLeftMenu As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''DoctorContentPlaceHolder control.
    '''</summary>
    Protected WithEvents DoctorContentPlaceHolder As Global.System.Web.UI.WebControls.ContentPlaceHolder

    '''<summary>
    '''btnDynamicPageMaster control.
    '''</summary>
    Protected WithEvents btnDynamicPageMaster As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''FooterDiv control.
    '''</summary>
    Protected WithEvents FooterDiv As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''DdlHospital control.
    '''</summary>
    Protected WithEvents DdlHospital As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''form1 control.
    '''</summary>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

End Class
