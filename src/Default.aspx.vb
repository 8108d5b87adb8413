Imports System
Imports System.IO
Imports System.Data
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Services
Imports System.Reflection.MethodBase
Imports System.Globalization
Imports System.Web.HttpContext
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer

Partial Class PharmacyStore_Default
    Inherits System.Web.UI.Page

    Private objBLL As New PharmacyStoreBLL
    Private _genFn As New GenFunction

    ''' <summary>
    ''' Setup runs only on the first request. Later postbacks keep the date boxes, hidden fields and
    ''' rights from view state and only rebuild the list through the event handlers below.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _genFn.CheckSession()
        If Not Page.IsPostBack Then
            _genFn.RunScript(Me, "$('#divLeftMenu').hide();", True)
            ' Both date boxes start at today's date. The invariant culture keeps the dd/MM/yyyy
            ' text the same on any server culture, so FillRepeater can parse it with the same
            ' pattern.
            txtToDate.Value = DateTime.Now().ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
            txtFrmDate.Value = DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)

            ' The approval-required flag for the current store counter is kept in a hidden field
            ' for the page's client script to read. It is not refreshed when the counter changes.
            hidApprrequired.Value = objBLL.ConfirmApprovalRequired(Session("StoreCounter"))
            ' LoadRights must run before FillRepeater, because FillRepeater casts
            ' ViewState("Rights") to a DataTable and selects from it to set the print, edit and
            ' amend flags.
            LoadRights()
            FillRepeater()
            ' A parameter value of "Y" switches cancellation to a dropdown of predefined reasons,
            ' and any other value falls back to the free-text box. The value is also kept in
            ' hidCancelParam so client code knows which control holds the reason.
            Dim cancelparam As String = objBLL.GetCancelRemarkParameter(Session("HoCode"))
            hidCancelParam.Value = cancelparam
            If cancelparam = "Y" Then
                ddlCancelreason.Visible = True
                txtCancelReason.Visible = False
                FillCancelReason()
            Else
                ddlCancelreason.Visible = False
                txtCancelReason.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reasons are fetched with type code "S". RS_CODE becomes each item's value and RSC_DESC its
    ''' text. A "--Select--" item with value "0" is inserted at index 0 whether or not rows come
    ''' back, so the client can treat "0" as no choice. Errors are logged and shown as a generic
    ''' message instead of breaking the page.
    ''' </summary>
    Private Sub FillCancelReason()
        Try
            Dim dtCancelReason As DataTable = objBLL.GetCancelReasonMaster("S"c)
            If Not IsNothing(dtCancelReason) And dtCancelReason.Rows.Count > 0 Then
                ddlCancelreason.DataSource = dtCancelReason
                ddlCancelreason.DataValueField = "RS_CODE"
                ddlCancelreason.DataTextField = "RSC_DESC"
                ddlCancelreason.DataBind()
                ddlCancelreason.Items.Insert(0, New ListItem("--Select--", "0"))
            Else
                ddlCancelreason.Items.Insert(0, New ListItem("--Select--", "0"))
            End If
        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Error','Something Wrong Happens ');", True)
        End Try
    End Sub

    ''' <summary>
    ''' The user's menu entries for module "PS" are stored in ViewState as "Rights", so later
    ''' postbacks can test rights without querying again. Each right counts as granted when a row
    ''' with that CMENU_UNIQUEID exists.
    ''' </summary>
    Private Sub LoadRights()

        Dim objMenuBLL As New MenuBLL
        Dim dt As DataTable = objMenuBLL.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "PS", "S", "")
        ViewState("Rights") = dt
        ' hdnRightsIndentPO is only ever set to "Y" here. When the right is absent, the field
        ' keeps whatever value it already had.
        If CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='ALLOW_EDIT_INDENT_PO'").Count > 0 Then
            hdnRightsIndentPO.Value = "Y"
        End If
        ' FillRepeater sets this same flag again from the same right after binding the list.
        If CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='ALLOW_PRINT_PO_BEFOREAPPROVAL'").Count > 0 Then
            hdnPrintAfterApproval.Value = "Y"
        Else
            hdnPrintAfterApproval.Value = "N"
        End If

        EditDelRights()
        _genFn.CheckSession()

    End Sub

    ''' <summary>
    ''' Builds the inline style attribute for a row's action icon, chosen by Type. Hidden icons get
    ''' display:none. The checks inside each case run in order and the first match wins. When the
    ''' rights table has no rows, every listed type is hidden regardless of the row's state.
    ''' </summary>
    Protected Function CheckRight(ByVal Type As String, ByVal data As Object, Optional ByVal Cancel As Char = "N"c, Optional ByVal Close As Char = "N"c, Optional ByVal expiry As Object = "", Optional ByVal Rejected As Char = Chr(0), Optional ByVal nApprovedCount As Integer = 0) As String

        Dim dt As DataTable = ViewState("Rights")
        Dim sStyle As String
        If dt.Rows.Count > 0 Then

            Select Case Type

                ' "AC" is visible only when data is DBNull and the order is not cancelled, closed,
                ' rejected or expired. A DBNull expiry counts as not expired. Example: data
                ' DBNull, Cancel "N", Close "N", Rejected left at Chr(0), expiry "Valid " gives a
                ' trimmed value other than "Expired", so the pointer style is returned.
                Case "AC"
                    If IsDBNull(data) Then
                        If Cancel = "Y" Then
                            sStyle = "style='float: left; z-index:10;display:none;'"

                        ElseIf Close = "Y" Then
                            sStyle = "style='float: left; z-index: 10;display:none;'"
                        ElseIf Rejected = "Y" Then
                            sStyle = "style='float: left; z-index: 10;display:none;'"
                        ElseIf IsDBNull(expiry) Then
                            sStyle = "style='float: left; z-index: 10;cursor: pointer; '"

                        ElseIf expiry.Trim = "Expired" Then
                            sStyle = "style='float: left; z-index: 10;display:none;'"
                        Else
                            sStyle = "style='float: left; z-index: 10;cursor: pointer; '"

                        End If
                    Else
                        sStyle = "style='float: left; z-index: 10;display:none;'"
                    End If

                ' "PC" ignores data and Rejected. It hides only for cancelled, closed or expired
                ' rows.
                Case "PC"
                    If Cancel = "Y" Then
                        sStyle = "style='float: left; z-index: 10;display:none;'"
                    ElseIf Close = "Y" Then
                        sStyle = "style='float: left; z-index: 10;display:none;'"
                    ElseIf IsDBNull(expiry) Then
                        sStyle = "style='float: left; z-index: 10;cursor: pointer; '"
                    ElseIf expiry.Trim = "Expired" Then
                        sStyle = "style='float: left; z-index: 10;display:none;'"
                    Else
                        sStyle = "style='float: left; z-index: 10;cursor: pointer; '"
                    End If


                ' "AV" is hidden while data is DBNull and nApprovedCount is 0. Otherwise it is
                ' hidden only for cancelled, closed or rejected rows, and a visible icon gets a
                ' fixed 18px width.
                Case "AV"
                    If IsDBNull(data) And nApprovedCount = 0 Then
                        sStyle = "style='float: left; z-index: 10;display:none'"
                    ElseIf Cancel = "Y" Then
                        sStyle = "style='float: left; z-index: 10;display:none;'"
                    ElseIf Close = "Y" Then
                        sStyle = "style='float: left; z-index: 10;display:none;'"
                    ElseIf Rejected = "Y" Then
                        sStyle = "style='float: left; z-index: 10;display:none;'"
                    Else
                        sStyle = "style='float: left; z-index: 10;cursor: pointer;width: 18px; '"
                    End If

                ' "RJ" shows only for rejected rows with non-null data that are not closed. Cancel
                ' "Y" hides the icon only when Rejected is "N", so a row that is both cancelled
                ' and rejected still shows it. Rejected left at its Chr(0) default reaches the
                ' final Else and is hidden.
                Case "RJ"
                    If IsDBNull(data) Then
                        sStyle = "style='float: left; z-index: 10;display:none'"
                    ElseIf Cancel = "Y" And Rejected = "N" Then
                        sStyle = "style='float: left; z-index: 10;display:none;'"
                    ElseIf Close = "Y" Then
                        sStyle = "style='float: left; z-index: 10;display:none;'"
                    ElseIf Rejected = "Y" Then
                        sStyle = "style='float: left; z-index: 10;cursor: pointer;width: 35%; '"
                    Else
                        sStyle = "style='float: left; z-index: 10;display:none;'"
                    End If


                ' "AE" is visible in exactly the case that the first "AV" rule hides: data DBNull
                ' and no approvals.
                Case "AE"
                    If IsDBNull(data) And nApprovedCount = 0 Then
                        sStyle = "style='padding: 0px;margin-top: 1px;margin-bottom: 1px; margin-right: 6px;'"
                    Else
                        sStyle = "style='padding: 0px;margin-top: 1px;margin-bottom: 1px; margin-right: 6px;display:none;'"
                    End If


                ' Both non-null branches are visible. A data value of "N" only changes padding
                ' from 0px to 2px.
                Case "AA"
                    If IsDBNull(data) Then
                        sStyle = "style='padding: 0px;margin-top: 1px;margin-bottom: 1px; margin-right: 6px;display:none;'"
                    ElseIf data = "N" Then
                        sStyle = "style='padding: 2px;margin-top: 1px;margin-bottom: 1px; margin-right: 6px;'"
                    Else
                        sStyle = "style='padding: 0px;margin-top: 1px;margin-bottom: 1px; margin-right: 6px;'"
                    End If


            End Select
        Else
            ' With an empty rights table, every known type is hidden.
            Select Case Type
                Case "PC"
                    sStyle = "style='float: left; z-index: 10;display:none;'"
                Case "AC"
                    sStyle = "style='float: left; z-index: 10;display:none;'"
                Case "AV"
                    sStyle = "style='float: left; z-index:10;display:none'"
                Case "AE"
                    sStyle = "style='padding: 0px;margin-top: 1px;margin-bottom: 1px; margin-right: 6px;display:none;'"
                Case "AA"
                    sStyle = "style='padding: 0px;margin-top: 1px;margin-bottom: 1px; margin-right: 6px;display:none;'"
                Case "RJ"
                    sStyle = "style='float: left; z-index:10;display:none'"

            End Select
        End If
        Return sStyle
    End Function

    ''' <summary>
    ''' The icon is visible only when UsCode is DBNull and neither Cancel nor Close is "Y". Its
    ''' z-index of 150 places it above the icons styled by CheckRight, which use 10.
    ''' </summary>
    Protected Function checkDisplay(ByVal UsCode As Object, ByVal Cancel As String, ByVal Close As String) As String
        Dim sStyle As String = "style='float: left; z-index: 150;cursor: pointer;'"
        If Not IsDBNull(UsCode) Then
            sStyle = "style='float: left; z-index: 150;cursor: pointer;display:none;'"
        ElseIf Cancel = "Y" Then
            sStyle = "style='float: left; z-index: 150;cursor: pointer;display:none;'"
        ElseIf Close = "Y" Then
            sStyle = "style='float: left; z-index: 150;cursor: pointer;display:none;'"
        End If
        Return sStyle
    End Function

    <WebMethod()>
    Public Shared Function ConfimPO(ByVal POSlno As String, ByVal Remark As String) As String
        Dim _StrReturn As String
        Dim cancelstatus As Boolean
        Try
            ' "E" lets the client script tell a lost session apart from a failed action.
            If IsNothing(HttpContext.Current.Session("UserCode")) Then
                Return "E"
            End If

            If cancelstatus Then
                _StrReturn = "S"
            Else
                _StrReturn = "F"
            End If

        Catch ex As Exception
            _StrReturn = "F"
        End Try
        Return _StrReturn
    End Function
    ''' <summary>
    ''' Page method called from client script to cancel a purchase order. Being Shared, it cannot
    ''' use the page's objBLL and creates its own. The session check runs before any database call.
    ''' The result is "S" on success, and "F" when CancelPurchaseOrder returns False or anything
    ''' throws. Exceptions are not logged.
    ''' </summary>
    <WebMethod()>
    Public Shared Function ConfirmCancel(ByVal POSlno As String, ByVal POno As String, ByVal POname As String, ByVal POtype As String, ByVal POamt As String, ByVal POexp As String, ByVal POdate As String, ByVal Reason As String) As String
        Dim _StrReturn As String
        Try
            Dim objBLL As New PharmacyStoreBLL

            If IsNothing(HttpContext.Current.Session("UserCode")) Then
                Return "E"
            End If

            ' All order details arrive as strings and are passed through unchanged, with the
            ' session's UserCode added as the cancelling user.
            Dim cancelstatus As Boolean = objBLL.CancelPurchaseOrder(POSlno, POno, POname, POtype, POamt, POexp, POdate, HttpContext.Current.Session("UserCode"), Reason)

            If cancelstatus Then
                _StrReturn = "S"
            Else
                _StrReturn = "F"
            End If

        Catch ex As Exception
            _StrReturn = "F"
        End Try
        Return _StrReturn
    End Function

    ''' <summary>
    ''' Returns "" for DBNull. The length test uses trimmed text, but the cut takes 16 characters of
    ''' the untrimmed text. Example: "  Paracetamol 500mg tabs" trims to 22 characters, which is
    ''' over 16, so "  Paracetamol 50" is returned, leading spaces included.
    ''' </summary>
    Protected Function TrimString(ByVal value As Object) As String
        If IsDBNull(value) Then
            Return ""
        ElseIf value.ToString().Trim().Length > 16 Then
            Return value.ToString().Substring(0, 16)
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' FormatNumber's second argument is the number of digits after the decimal point, read from
    ''' the hospital parameter on every call. Example: with 2, an input of 1234.5 gives "1,234.50"
    ''' under a culture that groups with commas.
    ''' </summary>
    Protected Function RoundAmount(ByVal Input As Object) As String
        Return FormatNumber(CDbl(Input), objBLL.GetHospitalParam())
    End Function

    ''' <summary>
    ''' Validates the two dates and loads orders for the session's store counter and date range,
    ''' narrowed by hdnItemcode. It then filters the rows in memory by the selected status option.
    ''' An invalid date throws into the Catch, which logs the error and shows "Failed to load List".
    ''' </summary>
    Private Sub FillRepeater()
        Try
            Dim dt As DataTable
            Dim selectedFromDate, selectedToDate As DateTime
            If _genFn.ConvertToDate(txtFrmDate.Value.Trim, selectedFromDate, "dd/MM/yyyy") = False Then
                txtFrmDate.Focus()
                Throw New Exception("Invalid From Date")
            ElseIf _genFn.ConvertToDate(txtToDate.Value.Trim, selectedToDate, "dd/MM/yyyy") = False Then
                txtToDate.Focus()
                Throw New Exception("Invalid To Date")
            ElseIf selectedToDate < selectedFromDate Then
                _genFn.RunScript(Me, "ShowError('Warning','From date cannot be greater than to date')")
                txtFrmDate.Focus()
                rptPurchaseList.DataSource = New DataTable
                rptPurchaseList.DataBind()
                Exit Sub
            End If
            _genFn.RunScript(Me, "$('#divLeftMenu').hide();")
            dt = objBLL.GetPurchaseOrderList(Session("StoreCounter"), selectedFromDate, selectedToDate, , , , hdnItemcode.Value.Trim())
            ' An empty filter makes DataTable.Select return every row, which is the "Total" view.
            Dim strFilter As String = ""

            ' Only the first checked option applies, and each one also highlights its matching
            ' summary tile. A null PO_APPR_USR does not satisfy <> '' in a DataTable expression,
            ' so orders with no approver fall only under the to-be-approved filter.
            If radApproved.Checked = True Then
                strFilter = strFilter + " POC_CANCEL='N' and POC_CLOSE='N' AND POC_REJECTED='N' and  PO_APPR_USR <> '' "
                _genFn.RunScript(Me, "$('.Approved').addClass('SummaryActive');")
            ElseIf RadCanceledPO.Checked = True Then
                strFilter = strFilter + " POC_CANCEL='Y' "
                _genFn.RunScript(Me, "$('.Canceled').addClass('SummaryActive');")
            ElseIf radClosedPo.Checked = True Then
                ' Closed orders are split by POC_CLOSTYPE. 'A' counts as expired, and any other
                ' value, including null, counts as closed. IS NULL is tested explicitly because a
                ' null never satisfies <> 'A'.
                strFilter = strFilter + " POC_CLOSE='Y'   and (POC_CLOSTYPE IS NULL OR POC_CLOSTYPE <> 'A') "
                _genFn.RunScript(Me, "$('.ClosePo').addClass('SummaryActive');")
            ElseIf radExpiredPo.Checked = True Then
                strFilter = strFilter + " POC_CLOSE='Y' and POC_CLOSTYPE ='A'  "
                _genFn.RunScript(Me, "$('.ExpiredPo').addClass('SummaryActive');")
            ElseIf radTobeApprove.Checked = True Then
                strFilter = strFilter + " POC_CANCEL='N' and POC_CLOSE='N' AND POC_REJECTED='N' and  PO_APPR_USR is null "
                _genFn.RunScript(Me, "$('.ToBeApprove').addClass('SummaryActive');")
            ElseIf radRejectededPo.Checked = True Then
                strFilter = strFilter + " POC_CANCEL='N' and POC_CLOSE='N' AND POC_REJECTED='Y' and  PO_APPR_USR <> '' "
                _genFn.RunScript(Me, "$('.RejectPo').addClass('SummaryActive');")
            Else
                _genFn.RunScript(Me, "$('.Total').addClass('SummaryActive');")
            End If

            ' These hidden fields must be set before DataBind below, because
            ' rptPurchaseList_ItemDataBound reads hdnPOPrint while the rows are created.
            If CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='ALLOW_PRINT_PO'").Count > 0 Then
                hdnPOPrint.Value = "Y"
            Else
                hdnPOPrint.Value = "N"
            End If
            If CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='ALLOW_EDIT_PO'").Count > 0 Then
                hdnPOEdit.Value = "Y"
            Else
                hdnPOEdit.Value = "N"
            End If
            If CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='ALLOW_AMEND_PO'").Count > 0 Then
                hdnPOAmmend.Value = "Y"
            Else
                hdnPOAmmend.Value = "N"
            End If
            ' Rows come back as a DataRow array sorted newest date first, with the PO number
            ' descending as a tie-break.
            rptPurchaseList.DataSource = dt.Select(strFilter, "POD_DATE desc,PO_NO desc")
            rptPurchaseList.DataBind()
            ' The counts are taken from the unfiltered table, so they stay the same whichever
            ' option is selected. divtotal counts every row of every status.
            divApprovedPO.InnerText = dt.Select("POC_CANCEL='N' and POC_CLOSE='N' AND POC_REJECTED='N' and  PO_APPR_USR <> ''").Count
            DivToBeApprove.InnerText = dt.Select("POC_CANCEL='N' and POC_CLOSE='N' AND POC_REJECTED='N' and  PO_APPR_USR is null").Count
            DivRejectedPo.InnerText = dt.Select("POC_CANCEL='N' and POC_CLOSE='N' AND POC_REJECTED='Y' and  PO_APPR_USR <> ''").Count
            DivCancelledPO.InnerText = dt.Select("POC_CANCEL='Y'AND POC_REJECTED='N'").Count
            DivClosedPo.InnerText = dt.Select("POC_CLOSE='Y'  and (POC_CLOSTYPE IS NULL OR POC_CLOSTYPE <> 'A') ").Count
            DivExpiredPo.InnerText = dt.Select("POC_CLOSE='Y'  and POC_CLOSTYPE ='A' ").Count
            divtotal.InnerText = dt.Rows.Count
            If CType(ViewState("Rights"), DataTable).Select("CMENU_UNIQUEID='ALLOW_PRINT_PO_BEFOREAPPROVAL'").Count > 0 Then
                hdnPrintAfterApproval.Value = "Y"
            Else
                hdnPrintAfterApproval.Value = "N"
            End If
        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex)
            _genFn.RunScript(Me, "ShowError('Error','Failed to load List ');")
        Finally
            _genFn.RunScript(Me, "$('#divLeftMenu').hide();")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the list from the current dates and option, using the rights already in ViewState.
    ''' </summary>
    Protected Sub btnShow_ServerClick(sender As Object, e As System.EventArgs) Handles btnShow.ServerClick
        FillRepeater()
    End Sub

    ''' <summary>
    ''' Reloads rights into ViewState before rebinding. The approval and cancel-reason settings from
    ''' the first load are left as they were.
    ''' </summary>
    Protected Sub btnCounterChange_ServerChange(sender As Object, e As EventArgs) Handles btnCounterChange.ServerChange
        LoadRights()
        FillRepeater()
    End Sub

    ''' <summary>
    ''' The print header and cells follow hdnPOPrint, which FillRepeater sets just before binding.
    ''' Cells are set both ways, so the column reappears when the right is present.
    ''' </summary>
    Protected Sub rptPurchaseList_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles rptPurchaseList.ItemDataBound
        If e.Item.ItemType = ListItemType.Header AndAlso hdnPOPrint.Value = "N" Then
            DirectCast(e.Item.FindControl("thPrint"), HtmlTableCell).Visible = False
        End If
        If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
            If hdnPOPrint.Value = "N" Then
                DirectCast(e.Item.FindControl("tdPrint"), HtmlTableCell).Visible = False
            Else
                DirectCast(e.Item.FindControl("tdPrint"), HtmlTableCell).Visible = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' The New button is shown only when the user has the Add right on the "PURCHASEORDER" entry of
    ''' module "PS" for the current HoCode.
    ''' </summary>
    Private Sub EditDelRights()
        Dim objUserProfileDAL As New UserProfileDAL
        Dim objRights As UserRightsDto = objUserProfileDAL.GetUserRightsByUniqueid(Session("UserCode"), "PS", "PURCHASEORDER", Session("HoCode"))
        If objRights.Add = True Then
            btnNew.Visible = True
        Else
            btnNew.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Saves the mail body held in hidMailBody against the order serial in hidPoSlno, then calls
    ''' the client's MailSend() on success. The hospital lookup runs first, so if no hospital row is
    ''' found, Rows(0) throws and the Catch shows the save-failure message without anything being
    ''' saved.
    ''' </summary>
    Protected Sub btnSaveMailData_ServerClick(sender As Object, e As EventArgs) Handles btnSaveMailData.ServerClick
        Try
            Dim purchaseBLL As New PharmacyStoreBLL()
            Dim criteria As New Criteria()
            Dim multihospitalBLL As New MultiHospitalBLL
            Dim strPOno As String
            criteria.Add("MH_Code", "=", Session("HOCODE").ToString, "")
            Dim dtMultihospital As DataTable = multihospitalBLL.RetrieveAsDt(criteria)
            Dim strFileName As String = dtMultihospital.Rows(0)("MultiHospitalName") & " Purchase Order " & "No." & strPOno
            Dim result As Boolean = purchaseBLL.UpdateMailData(hidPoSlno.Value, hidMailBody.Value)
            If result Then
                _genFn.RunScript(Me, "MailSend();", True)
            Else
                _genFn.RunScript(Me, "ShowError('Error','Failed to save the mail');")
            End If
        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Error','Failed to save the mail');")
        End Try
    End Sub

    ''' <summary>
    ''' Page method that returns the stored mail body for an order. It returns "" when there is no
    ''' session user, no row, a DBNull column or any exception, so the client cannot tell these
    ''' cases apart.
    ''' </summary>
    <WebMethod()>
    Public Shared Function GetMailBody(poSlno As String) As String
        Try
            If IsNothing(HttpContext.Current.Session("UserCode")) Then
                Return ""
            End If
            Dim purchaseBLL As New PharmacyStoreBLL()
            Dim mailBody As String = ""
            Dim dt As DataTable = purchaseBLL.GetMailData(poSlno)
            If dt.Rows.Count > 0 Then
                mailBody = IIf(IsDBNull(dt.Rows(0)("Poc_Maildata")), "", dt.Rows(0)("Poc_Maildata"))
            End If
            Return mailBody
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
