Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Data
Imports System.Globalization

''' <summary>
''' Code-behind for a search page over medicine return records. It filters by return number, patient
''' number and a date range, then binds the rows to the repeater. Every search, from first load, the
''' Clear button or the Search button, runs through SearchRefund.
''' </summary>
Public Class Pharmacy_PharmacySearch
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents updateProgress2 As Global.System.Web.UI.UpdateProgress
    ''' <summary>
    ''' Carries the hospital's decimal-place count to client script. It is set only on the first
    ''' load.
    ''' </summary>
    Protected WithEvents hidDecimalCount As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents txtRefund As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtRefrmdate As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtReTodate As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtPatientID As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents hdnpage As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfMdule As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents btnPatientSearch As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnClear As Global.System.Web.UI.HtmlControls.HtmlButton
    Protected WithEvents PatientSearch As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents UpdatePanel2 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents rptDreturnSearch As Global.System.Web.UI.WebControls.Repeater
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Holds the rows from the most recent search. SearchRefund replaces it on each call.
    ''' </summary>
    Dim dt As New DataTable
    Private _pharmacyBLL As New MedicineReturnBLL()
    Dim _genFunc As New GenFunction

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Runs on every request, postbacks included, before any other page work.
            _genFunc.CheckSession()
            If Not IsPostBack Then
                Dim _HospitalBll As HospitalBLL
                Dim _objHospitalDto As HospitalDto
                Dim _objCriteria As Criteria
                Dim decimalPoints As Integer
                _HospitalBll = New HospitalBLL()
                _objCriteria = New Criteria()
                ' The first hospital record supplies the decimal count. With no record, the next
                ' line's member access throws and the catch below logs it, so the default dates
                ' and the first search are skipped.
                _objHospitalDto = _HospitalBll.Retrieve(_objCriteria).ElementAtOrDefault(0)
                decimalPoints = Convert.ToInt32(_objHospitalDto.HospitalDecimal)
                hidDecimalCount.Value = CStr(decimalPoints)
                ' Both dates default to today in dd/MM/yyyy with the invariant culture, which is
                ' the same format SearchRefund parses back.
                txtRefrmdate.Value = DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                txtReTodate.Value = DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                ' With no return or patient filter set, the first load shows today's returns.
                SearchRefund()
                _genFunc.RunScript(Me, "setPageNation();", True)
                _genFunc.RunScript(Me, "dateload();", False)
            End If
        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Restores the default filters and searches again, so the repeater returns to today's records.
    ''' </summary>
    Protected Sub btnClear_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnClear.ServerClick
        Try
            txtPatientID.Value = ""
            txtRefrmdate.Value = DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
            txtReTodate.Value = DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
            txtRefund.Value = ""
            SearchRefund()
            _genFunc.RunScript(Me, "dateload();", False)
            _genFunc.RunScript(Page, "setPageNation();", True)
        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    Protected Sub btnPatientSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPatientSearch.Click
        Try
            SearchRefund()

        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Validates both dates, builds a SQL condition fragment, fetches the rows through
    ''' SearchLabRefund and binds them. An empty date shows a warning, re-runs the client setup and
    ''' exits without searching. A date that fails to parse shows a warning, then throws so that the
    ''' catch logs it and nothing is bound.
    ''' </summary>
    Private Sub SearchRefund()
        Try
            Dim _where As String = ""
            Dim _refsDATE As DateTime
            Dim _refeDATE As DateTime
            If txtRefrmdate.Value.Trim.Length > 0 Then
                ' The parsed value lands in _refsDATE, which is later formatted into the SQL
                ' condition.
                If (_genFunc.ConvertToDate(txtRefrmdate.Value.Trim, _refsDATE, "dd/MM/yyyy") = False) Then
                    _genFunc.RunScript(Page, "ShowError('Warning','Error On From Date Format ! ');", True)
                    Throw New Exception("Error On From Date Format ! ")
                End If
            Else
                _genFunc.RunScript(Page, "ShowError('Warning','Must Enter From Date ');", True)
                txtRefrmdate.Focus()
                _genFunc.RunScript(Page, "setPageNation();", True)
                _genFunc.RunScript(Page, "dateload();", False)
                Exit Sub
            End If
            If txtReTodate.Value.Trim.Length > 0 Then
                If (_genFunc.ConvertToDate(txtReTodate.Value.Trim, _refeDATE, "dd/MM/yyyy") = False) Then
                    _genFunc.RunScript(Page, "ShowError('Warning','Error On To Date Format ! ');", True)
                    Throw New Exception("Error On To Date Format ! ")
                End If
            Else
                _genFunc.RunScript(Page, "ShowError('Warning','Must Enter To Date ');", True)
                txtReTodate.Focus()
                _genFunc.RunScript(Page, "setPageNation();", True)
                _genFunc.RunScript(Page, "dateload();", False)
                Exit Sub
            End If
            Dim _patientBll As PatientBLL
            If txtPatientID.Value.Trim().Length > 0 Then
                _patientBll = New PatientBLL
                ' Replaces the typed patient number with the PatientNumberConvert result. The
                ' script then writes that value back into the browser input.
                ' JavaScriptStringEncode keeps it valid inside the single-quoted JavaScript
                ' string.
                txtPatientID.Value = _patientBll.PatientNumberConvert(txtPatientID.Value.Trim())
                RunScript("$('#txtPatientID').val('" & System.Web.HttpUtility.JavaScriptStringEncode(txtPatientID.Value) & "');")
            End If
            ' Results are always limited to the organisation code held in Session("PHCode"). When
            ' no value is found there, the condition compares against an empty string.
            _where = " AND MRETMAST.ou_code ='" + CStr(IIf(Session("PHCode") <> Nothing, Session("PHCode"), "")) + "'"
            If txtRefund.Value.Trim <> "" Then
                ' Single quotes are doubled so the term stays inside the SQL literal. The % on
                ' both sides matches anywhere in the value, so "12" would match "MR0123".
                _where = _where & " AND MRETMAST.MR_NO LIKE '%" + txtRefund.Value.Trim.Replace("'", "''") + "%'"
            End If
            If txtPatientID.Value.Trim <> "" Then
                _where = _where & "  AND MRETMAST.PT_NO LIKE '%" + txtPatientID.Value.Trim.Replace("'", "''") + "%'"
            End If
            ' Both fields were checked as non-empty above, so this range is added on every search
            ' that reaches this point. The dates come from the parsed DateTime values rather than
            ' the raw text. TRUNC strips the time of day, so a To date of 05/03/2024 includes
            ' returns made at any time on that day.
            If txtRefrmdate.Value <> "" And txtReTodate.Value <> "" Then
                _where += " AND TRUNC (MRETMAST.MRD_DATE) >=TO_DATE ('" + _refsDATE.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) + "', 'dd/mm/yyyy') AND TRUNC (MRETMAST.MRD_DATE) <=TO_DATE ('" + _refeDATE.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) + "', 'dd/mm/yyyy')"
            End If
            dt = _pharmacyBLL.SearchLabRefund(_where)
            If dt.Rows.Count > 0 Then
                ' A Pt_no query-string value narrows the fetched rows in memory. DataTable.Select
                ' returns only the rows whose pt_no equals it exactly, with quotes doubled for the
                ' filter expression.
                If Not String.IsNullOrEmpty(Request("Pt_no")) Then
                    If (Request("Pt_no")).Length > 0 Then
                        rptDreturnSearch.DataSource = dt.Select("pt_no='" + Request("Pt_no").Replace("'", "''") + "'", "")
                        rptDreturnSearch.DataBind()
                    End If
                Else
                    rptDreturnSearch.DataSource = dt
                    rptDreturnSearch.DataBind()
                End If
            Else
                ' With no rows, binding the empty table clears the repeater. The return and
                ' patient filters are also emptied before the warning.
                _genFunc.RunScript(Page, "setPageNation();", True)
                rptDreturnSearch.DataSource = dt
                rptDreturnSearch.DataBind()
                txtRefund.Value = ""
                txtPatientID.Value = ""
                _genFunc.RunScript(Page, "ShowError('Warning' , 'No data found')", True)
            End If
            ' Re-registers the client paging and date setup after each completed search.
            _genFunc.RunScript(Page, "setPageNation();", True)
            _genFunc.RunScript(Page, "dateload();", False)
        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Registers a script block through ScriptManager, which also works during asynchronous
    ''' postbacks. When addScriptTag is True, the script is wrapped in a jQuery document-ready
    ''' handler first.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        Try
            If addScriptTag = True Then
                Script = "$(document).ready(function() {   " & Script & "});"
            End If
            ' The key combines a timestamp to the second with the next Rnd value. Because of the
            ' random part, two registrations within the same second normally get distinct keys and
            ' both run.
            ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & CStr(Rnd(1500)), Script, True)
        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

End Class
