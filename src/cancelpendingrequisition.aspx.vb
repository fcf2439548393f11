Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data
Imports System.Web.Services
Imports System.Reflection


''' <summary>
''' Page that lists pending requisitions for a date range and an outlet, and lets client script
''' cancel one through the shared UpdateRequisition page method. Searching and refreshing both end
''' in FillRepeater, which reads the filter fields posted with the form.
''' </summary>
Public Class PharmacyStore_CancelPendingRequisition
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents scripmanager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents txtFrmDate As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtToDate As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtOutlet As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents hidOutletname As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnOucode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents SearchBtn As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents rptRequisitionList As Global.System.Web.UI.WebControls.Repeater
    Protected WithEvents divRpt As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents hdnSrcSlNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnSrNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents btnDummy As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents infodiv As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divFooterTools As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents updRemarks As Global.System.Web.UI.UpdatePanel
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' These helpers are created per page instance. The shared web methods below cannot reach them,
    ''' so they create their own.
    ''' </summary>
    Dim _genFun As New GenFunction
    Dim _storeBLL As New PharmacyStoreBLL
    Dim _appSetting As New AppSettings

    ''' <summary>
    ''' CheckSession runs on every request before any field is read. Only the first load sets the
    ''' default range of today back three days, e.g. 10/05/2024 gives 07/05/2024 to 10/05/2024.
    ''' Postbacks keep what the user typed.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _genFun.CheckSession()
        If IsPostBack = False Then
            txtToDate.Value = _genFun.GetDateString(Today(), "dd/MM/yyyy")
            txtFrmDate.Value = _genFun.GetDateString(Today.AddDays(-3), "dd/MM/yyyy")
        End If
    End Sub

    ''' <summary>
    ''' Filters by the StoreCounter and HoCode session values, the raw date strings and the outlet
    ''' code in hdnOucode. An empty result binds Nothing, so earlier rows are cleared before the
    ''' warning shows. Any exception, including a missing HoCode session entry, is logged and
    ''' reported through client script, not rethrown.
    ''' </summary>
    Private Sub FillRepeater()
        Try
            Dim dtList As New DataTable
            Dim HoCode As String = Session("HoCode").ToString

            dtList = _storeBLL.GetCancellingRequisitions(Session("StoreCounter"), HoCode, txtFrmDate.Value, txtToDate.Value, hdnOucode.Value)
            If dtList.Rows.Count > 0 Then
                rptRequisitionList.DataSource = dtList
                rptRequisitionList.DataBind()
            Else
                rptRequisitionList.DataSource = Nothing
                rptRequisitionList.DataBind()
                _genFun.RunScript(Me, "ShowError('Warning','No data found in this criteria.');", True)
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex)
            _genFun.RunScript(Me, "ShowError('Error','Failed to load List ');", True)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Called from the repeater markup. DBNull becomes "". A value whose trimmed text is longer
    ''' than 16 characters returns the first 16 characters of the untrimmed text, so leading spaces
    ''' still count. For example, a 20-character code yields its first 16 characters. Shorter values
    ''' are returned unchanged, not trimmed.
    ''' </summary>
    Protected Function TrimString(ByVal Val) As String
        If IsDBNull(Val) Then
            Return ""
        Else
            If Val.ToString.Trim.Length > 16 Then
                Return Val.ToString.Substring(0, 16)
            Else
                Return Val
            End If
        End If
    End Function

#Region " Update Required Quantity "
    ''' <summary>
    ''' Only the first row of Listarr is used. Its three entries go to the store layer, and its
    ''' first entry together with ArrLastIndex builds the audit text. The before and after texts
    ''' differ only in the trailing "null" versus "Y". ColNums is saved as the audit reason. The
    ''' client can receive "T", "F", or Nothing when an exception was logged.
    ''' </summary>
    <WebMethod()>
    Public Shared Function UpdateRequisition(ByVal Listarr()() As String, ByVal ArrLastIndex As String, ByVal ColNums As String) As String
        Dim _genFun As New GenFunction
        Dim _storeBLL As New PharmacyStoreBLL
        _genFun.CheckSession()
        Try
            Dim apclog As New ApplogDto
            apclog.APC_MODULE = "MI"
            apclog.APC_TYPE = "Cancel Pending Requisition"
            apclog.APC_BEFORE = Listarr(0)(0) & " " & ArrLastIndex & " " & "src_cancel" & " null"
            apclog.APC_ACTION = "E"
            apclog.APC_AFTER = Listarr(0)(0) & " " & ArrLastIndex & " " & "src_cancel" & " Y"
            apclog.US_CODE = System.Web.HttpContext.Current.Session("UserCode")
            apclog.apc_mhcode = System.Web.HttpContext.Current.Session("HoCode")
            apclog.APC_REASON = ColNums

            Dim UpdateCount As Boolean = _storeBLL.UpdateRequisition(Listarr(0)(0), Listarr(0)(1), Listarr(0)(2), apclog)
            If UpdateCount = True Then
                Return "T"
            Else
                Return "F"
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex)
            Return Nothing
        Finally
        End Try
    End Function
#End Region

#Region " Outlet Lookup "
    ''' <summary>
    ''' Returns one pair per outlet matching prefixText under the session HoCode, each shaped as
    ''' {OUC_CODE, OUC_DESC}. There is no exception handling here, so lookup failures reach the
    ''' calling script.
    ''' </summary>
    <WebMethod()>
    Public Shared Function GetOutlets(ByVal prefixText As String) As String()()
        Dim dtOutlets As DataTable = New PharmacyStoreBLL().GetOutlets(System.Web.HttpContext.Current.Session("HoCode"), prefixText)
        Return dtOutlets.Rows.Cast(Of DataRow)().Select(Function(row) New String() {row("OUC_CODE"), row("OUC_DESC")}).ToArray()
    End Function
#End Region

#Region "   Events "
    ''' <summary>
    ''' Reloads the list with the current fields and skips the date-order check that SearchBtn
    ''' applies.
    ''' </summary>
    Protected Sub btnDummy_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDummy.ServerClick
        FillRepeater()
    End Sub

    ''' <summary>
    ''' Both dates are parsed as dd/MM/yyyy. If From is later than To, for example 12/05 to 10/05, a
    ''' warning shows, both fields go back to the default three-day range, and no search runs.
    ''' </summary>
    Protected Sub SearchBtn_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchBtn.ServerClick
        Dim dtFrom As New DateTime
        Dim dtTo As New DateTime
        _genFun.ConvertToDate(txtFrmDate.Value, dtFrom, "dd/MM/yyyy")
        _genFun.ConvertToDate(txtToDate.Value, dtTo, "dd/MM/yyyy")

        If Date.Compare(dtFrom, dtTo) > 0 Then
            _genFun.RunScript(Me, "ShowError('Warning','From date cannot be greater to date');", True)
            txtToDate.Value = _genFun.GetDateString(Today(), "dd/MM/yyyy")
            txtFrmDate.Value = _genFun.GetDateString(Today.AddDays(-3), "dd/MM/yyyy")
            Exit Sub
        End If

        FillRepeater()

    End Sub
#End Region

End Class
