Imports System.Data
Imports System.Web
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Web.UI

Partial Class EMR_DeathDetails
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Records, shows and deletes one inpatient's death entry, keyed by query-string values such as
    ''' Pt_No and IpNo. On first load it calls UpdateTrslno, fills the form from the stored death
    ''' record and keeps the admission date and time in hidden fields. On every request, postbacks
    ''' included, it locks all inputs when the discharge summary is approved or is open by another
    ''' user. Save checks the entries and calls SaveDeath in the mode held in hidPageMode, then
    ''' reloads; Cancel deletes by hidDRSLNO and clears the form. The hidden fields hidDRSLNO,
    ''' hidPageMode, hidDataFrom and hidDocCode carry the record's state between postbacks.
    ''' </summary>
    Dim _genfun As New GenFunction

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dtDischargeSummary As DataTable
        Dim objDschgsumBll As New DischargeSummaryBLL
        Dim AdmitDate As String
        Dim dtChkOpn As DataTable
        Dim AdmitDateTime As DateTime

        If Not IsPostBack Then
            RunScript("$('#txtDate').focus();", True)

            objDschgsumBll.UpdateTrslno(Request.Item("TrSlno"), Request.Item("IpNo"), Request.Item("DoCode"))

            LoadDeathDetails()
            AdmitDate = Request.Item("AdmitDate")
            ' The admission value must match "dd/MM/yyyy hh:mm:ss tt"; the two hidden fields then
            ' split it, so "02:30:00 PM" becomes the time "02:30 PM".
            _genfun.ConvertToDate(AdmitDate, AdmitDateTime, "dd/MM/yyyy hh:mm:ss tt")
            HidAdmitDate.Value = AdmitDateTime.ToString("dd/MM/yyyy")
            HidAdmitTime.Value = AdmitDateTime.ToString("hh:mm tt")
        End If

        'get Discharge summary 
        dtDischargeSummary = objDschgsumBll.GetDischargeSummary(Request("IPNO"), Request("CVSLNO"), Request("TRSLNo"), "")
        ' This check sits outside the IsPostBack block, so the lock is applied again after every
        ' save or cancel postback.
        If dtDischargeSummary IsNot Nothing AndAlso dtDischargeSummary.Rows.Count > 0 Then
            If dtDischargeSummary.Rows(0)("DSC_APPROVAL") = "Y" Then
                _genfun.RunScript(Me, "$('input, select,  textarea,#btSave,#btnCancel').attr('disabled','disabled');", True)
            End If
        End If

        Dim objIpDisBll As New IPDischargeBLL
        dtChkOpn = objIpDisBll.CheckDSOpenUser(Request.Item("Pt_No"), Request.Item("IPNO"), Request.Item("CvSlno"), "")

        ' If another user has the summary open, the warning is shown and every input is disabled.
        ' The user name is JavaScript-encoded because it is placed inside a script string.
        If dtChkOpn.Rows.Count > 0 Then
            If dtChkOpn.Rows(0)("USER_OPEN") <> HttpContext.Current.Session("UserCode") Then
                _genfun.RunScript(Me, "ShowError('Warning','This Discharge Summary is already opened by " & HttpUtility.JavaScriptStringEncode(dtChkOpn.Rows(0)("UserName")) & " Cannot change until that user closed.');", True)
                _genfun.RunScript(Me, "$('input, select,  textarea,#btSave,#btnCancel').attr('disabled','disabled');", True)
            End If

        End If
    End Sub

    Protected Sub btnDSUser_ServerClick(sender As Object, e As EventArgs) Handles btnDSUser.ServerClick

        Dim objIpDisBll As New IPDischargeBLL

        ' Passes "C" as the last argument where Page_Load passes an empty string; the returned
        ' table is not used.
        objIpDisBll.CheckDSOpenUser(Request.Item("Pt_No"), Request.Item("IPNO"), Request.Item("CvSlno"), "C")

    End Sub

    Public Sub LoadDeathDetails()
        ' Cancel stays disabled unless a stored record is found below. Only the first returned row
        ' is used.
        btnCancel.Enabled = False

        Dim objDrdBll As New DeathDetailsBLL
        Dim dtDrd As DataTable = objDrdBll.GetDeathDetail(Request.Item("Pt_No"), Request.Item("IpNo"))

        If dtDrd IsNot Nothing AndAlso dtDrd.Rows.Count > 0 Then
            btnCancel.Enabled = True
            If Not IsDBNull(dtDrd.Rows(0)("dr_slno")) Then
                hidDRSLNO.Value = dtDrd.Rows(0)("dr_slno")
            End If
            If Not IsDBNull(dtDrd.Rows(0)("DRD_DEATH")) Then
                txtDate.Value = _genfun.GetDateString(dtDrd.Rows(0)("DRD_DEATH"), "dd/MM/yyyy hh:mm:ss tt")
            End If
            If Not IsDBNull(dtDrd.Rows(0)("docName")) Then
                txtDeclaredby.Value = dtDrd.Rows(0)("docName")
                ' The doctor code is copied only with a non-null name, so the name shown and
                ' hidDocCode are set together. SaveDetail depends on this pairing.
                hidDocCode.Value = dtDrd.Rows(0)("DRC_DECDOCODE")
            End If
            If Not IsDBNull(dtDrd.Rows(0)("DRC_TYPE")) Then
                txtImmdCause.Value = dtDrd.Rows(0)("DRC_TYPE")
            End If
            If Not IsDBNull(dtDrd.Rows(0)("DRC_ANTECEDENT_CAUSE")) Then
                txtAntecedentCause.Value = dtDrd.Rows(0)("DRC_ANTECEDENT_CAUSE")
            End If
            If Not IsDBNull(dtDrd.Rows(0)("DRC_UNDERLYING_CAUSE")) Then
                txtUnderlyingCause.Value = dtDrd.Rows(0)("DRC_UNDERLYING_CAUSE")
            End If
            If Not IsDBNull(dtDrd.Rows(0)("DRC_DATAFROM")) Then
                ' Trimmed because EnableEditting compares this value with "E" exactly.
                hidDataFrom.Value = dtDrd.Rows(0)("DRC_DATAFROM").ToString().Trim()
            Else
                hidDataFrom.Value = ""
            End If
            ' Mode "E" makes the next save act on the loaded record, and SaveDetail then keeps the
            ' stored DataFrom value.
            hidPageMode.Value = "E"
            EnableEditting(True)
        ElseIf Request("DeathEntry") = "Y" Then
            ' With no stored record and DeathEntry not "Y", neither branch runs and the controls
            ' keep their markup state.
            EnableEditting(False)
        End If
    End Sub

    Public Sub EnableEditting(ByVal EnableDisable As Boolean)
        If EnableDisable Then
            ' Only records whose DataFrom is "E" keep the date of death editable. A record from
            ' any other source opens with its date locked while the other fields stay editable.
            If hidDataFrom.Value = "E" Then
                txtDate.Disabled = False
            Else
                txtDate.Disabled = True
            End If
            txtDeclaredby.Disabled = False
            txtAntecedentCause.Disabled = False
            txtImmdCause.Disabled = False
            txtUnderlyingCause.Disabled = False
            btSave.Enabled = True
            btnCancel.Enabled = True
        Else
            txtDate.Disabled = True
            txtDeclaredby.Disabled = True
            txtAntecedentCause.Disabled = True
            txtImmdCause.Disabled = True
            txtUnderlyingCause.Disabled = True
            btSave.Enabled = False
            btnCancel.Enabled = False
        End If
    End Sub

    Public Sub SaveDetail()
        Dim objDeathDtls As New Cylaza.Mediware.CAS.Core.DeathDetailsDto
        Dim objDeathBLL As New DeathDetailsBLL

        Dim objDiagnosisBll As New DischargeDiagnosisBLL
        Dim dtdischg As DataTable
        Dim AdmitDate As String = ""
        Dim AdmitDateTime As DateTime

        Try
            'Death
            If txtDate.Value <> "" Then
                _genfun.ConvertToDate(txtDate.Value, objDeathDtls.DRDDeathDate, "dd/MM/yyyy hh:mm:ss tt")

                'validation date of death
                'get admission date
                dtdischg = objDiagnosisBll.GetIPadmissDischarge(Request.Item("IpNo"))
                ' With no admission row, AdmitDate stays an empty string when it is passed to
                ' ConvertToDate.
                If dtdischg.Rows.Count > 0 Then
                    AdmitDate = dtdischg.Rows(0)("Admitdate")
                End If

                _genfun.ConvertToDate(AdmitDate, AdmitDateTime, "dd/MM/yyyy hh:mm:ss tt")

                ' A death time equal to the admission time passes; only an earlier one is
                ' rejected.
                If objDeathDtls.DRDDeathDate >= AdmitDateTime Then
                    _genfun.ConvertToDate(txtDate.Value, objDeathDtls.DRDDeathDate, "dd/MM/yyyy hh:mm:ss tt")
                Else
                    _genfun.RunScript(Me, "ShowError('Warning','Date Of Death Must Be Greater Than Admitted Date');", True)
                    RunScript("SetTimePicker();", True)
                    RunScript("$('#txtDate').focus();", True)
                    Exit Sub
                End If

                ' Compared with the web server's clock, not the client's.
                If objDeathDtls.DRDDeathDate > Date.Now Then
                    _genfun.RunScript(Me, "ShowError('Warning','Date Of Death Must Be Less Than Current Date And time');", True)
                    RunScript("SetTimePicker();", True)
                    RunScript("$('#txtDate').focus();", True)
                    Exit Sub
                End If
            Else
                _genfun.RunScript(Me, "ShowError('Warning','Enter Date of Death');", True)
                RunScript("SetTimePicker();", True)
                RunScript("$('#txtDate').focus();", True)
                Exit Sub
            End If
            'Doc code
            If (hidDocCode.Value.Trim() = "") And (Not txtDeclaredby.Value.Trim() = "") Then
                _genfun.RunScript(Me, "ShowError('Warning','Select Valid Declared By.');", True)
                txtDeclaredby.Focus()
                Exit Sub
            End If
            If txtDeclaredby.Value.Trim() <> "" Then
                objDeathDtls.DeclareDocCode = hidDocCode.Value.Trim()
            Else
                _genfun.RunScript(Me, "ShowError('Warning','Select Declared By.');", True)
                RunScript("SetTimePicker();", True)
                RunScript("$('#txtDeclaredby').focus();", True)
                Exit Sub
            End If
            'cause
            If txtImmdCause.Value.Trim() <> "" Then
                ' Apostrophes are removed from all three cause texts before saving.
                objDeathDtls.DRCType = txtImmdCause.Value.Replace("'", "")
            Else
                _genfun.RunScript(Me, "ShowError('Warning','Enter immediate Cause Details');", True)
                RunScript("SetTimePicker();", True)
                RunScript("$('#txtImmdCause').focus();", True)
                Exit Sub
            End If

            If txtAntecedentCause.Value <> "" Then
                objDeathDtls.AnticedentCause = txtAntecedentCause.Value.Replace("'", "")
            End If
            If txtUnderlyingCause.Value <> "" Then
                objDeathDtls.UnderlyingCause = txtUnderlyingCause.Value.Replace("'", "")
            End If
            ' Round-tripping through a date-only string sets DrdDate to today at midnight.
            _genfun.ConvertToDate(DateTime.Now.Date.ToString("dd/MM/yyyy"), objDeathDtls.DrdDate, "dd/MM/yyyy")
            If hidDRSLNO.Value <> "" Then
                objDeathDtls.DrSlno = hidDRSLNO.Value
            End If

            If Request.Item("PT_NO") <> "" Then
                objDeathDtls.PatientNo = Request.Item("PT_NO").ToString().Trim()
            End If
            If Request.Item("IpNo") <> "" Then
                objDeathDtls.IpNo = Request.Item("IpNo").ToString().Trim()
            End If
            objDeathDtls.IPOP = "I"
            ' An existing record keeps its origin. A new entry is marked "E", so after the reload
            ' in LoadDeathDetails its date stays editable.
            If hidPageMode.Value = "E" Then
                objDeathDtls.DataFrom = hidDataFrom.Value
            Else
                objDeathDtls.DataFrom = "E"
            End If

            If Request.Item("DoCode") <> "" Then
                objDeathDtls.AdDocCode = Request.Item("DoCode")
            End If
            objDeathDtls.UserCode = Session("UserCode")

            ' The mode is "E" once a record is loaded and "N" after ClearControls; otherwise it is
            ' whatever value the page markup gives.
            Dim bResult As Boolean = objDeathBLL.SaveDeath(objDeathDtls, hidPageMode.Value)
            If bResult Then
                RunScript("ShowSuccess();", False)

                ' The reload fills hidDRSLNO and sets mode "E", so a second save on the same page
                ' acts on the record just saved.
                LoadDeathDetails()
            Else
                RunScript("ShowError('Warning','Unable to Save Death Entry.');", False)
            End If
            RunScript("SetTimePicker();", True)
        Catch ex As Exception
            ' Logs the method name, message and request URL, then shows the same failure message
            ' as an unsuccessful save.
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + _
            ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Warning','Unable to Save Death Entry.');", False)
        End Try
    End Sub

    'Purpose       :To Execute Javascript from server side
    '               It is required in ajax application
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        ' With addScriptTag the script is deferred until the DOM is ready, so element lookups such
        ' as '#txtDate' find the controls.
        If addScriptTag Then Script = "$(document).ready(function() {   " + Script + "});"
        ' The key joins a seconds timestamp with Rnd(1500), which returns the next value of VB's
        ' random sequence. Several scripts registered in one request therefore get distinct keys
        ' and none replaces another.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub

    Protected Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        CancelDeathEntry()
    End Sub
    Public Sub CancelDeathEntry()
        Dim objDeathBLL As New DeathDetailsBLL
        Dim bResult As Boolean = False
        Dim DeathDate As DateTime
        ' With no loaded record, bResult stays False and the "Unable to Delete" warning is shown
        ' without any delete call.
        If hidDRSLNO.Value <> "" Then
            If txtDate.Value <> "" Then
                ' The date of death is parsed with the same pattern used for saving and is passed
                ' to DeleteDeathEntry with the record key.
                _genfun.ConvertToDate(txtDate.Value, DeathDate, "dd/MM/yyyy hh:mm:ss tt")
            Else
                _genfun.RunScript(Me, "ShowError('Warning',' Date of Death cannot be blank');", True)
                Exit Sub
            End If
            bResult = objDeathBLL.DeleteDeathEntry(hidDRSLNO.Value, Request.Item("PT_NO"), Session("UserCode"), DeathDate)
        End If
        If bResult Then
            ' Clearing resets hidDRSLNO and sets mode "N", so a later save is sent as a new entry.
            ClearControls()
            _genfun.RunScript(Me, "ShowError('Info','Death Entry Deleted');", True)
        Else
            _genfun.RunScript(Me, "ShowError('Warning','Unable to Delete Death Entry');", True)
        End If
        ' SetTimePicker runs again after each postback, on the same pattern the save paths use.
        RunScript("SetTimePicker();", True)
    End Sub
    Public Sub ClearControls()
        txtDate.Value = String.Empty
        txtDeclaredby.Value = String.Empty
        txtImmdCause.Value = String.Empty
        txtAntecedentCause.Value = String.Empty
        txtUnderlyingCause.Value = String.Empty
        hidDocCode.Value = String.Empty
        hidDRSLNO.Value = String.Empty
        hidPageMode.Value = "N"
        hidDataFrom.Value = ""
    End Sub

    Protected Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        SaveDetail()
    End Sub
End Class
