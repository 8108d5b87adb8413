Imports System.Data
Imports System.Web
Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>Purchase orders of the pharmacy store, and the parameters the list reads.</summary>
    Public Class PharmacyStoreBLL

        ''' <summary>"Y" where the counter's orders need approval, else "N".</summary>
        Public Function ConfirmApprovalRequired(ByVal storeCounter As String) As String
            Dim value As Object = SqlHelper.ExecuteScalar("SELECT sc_apprrequired FROM store_counter WHERE sc_code = @p0", storeCounter)
            Return If(IsNothing(value), "N", value.ToString())
        End Function

        ''' <summary>The hospital's cancel-remark parameter: "Y" takes the reason from the reason master.</summary>
        Public Function GetCancelRemarkParameter(ByVal hoCode As String) As String
            Dim value As Object = SqlHelper.ExecuteScalar("SELECT mh_cancelremark FROM hospital WHERE mh_code = @p0", hoCode)
            Return If(IsNothing(value), "N", value.ToString())
        End Function

        Public Function GetCancelReasonMaster(ByVal reasonType As Char) As DataTable
            Return SqlHelper.GetDataTable("SELECT rs_code, rsc_desc FROM cancel_reason WHERE rsc_type = @p0 ORDER BY rsc_desc", CStr(reasonType))
        End Function

        ''' <summary>Decimal places of amounts for the signed-in hospital.</summary>
        Public Function GetHospitalParam() As Integer
            Dim value As Object = SqlHelper.ExecuteScalar("SELECT mh_decimals FROM hospital WHERE mh_code = @p0", CStr(HttpContext.Current.Session("HoCode")))
            Return If(IsNothing(value), 2, CInt(value))
        End Function

        ''' <summary>The store counters of a hospital, for the master page's choice.</summary>
        Public Function GetStoreCounters(ByVal hoCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT sc_code, sc_name FROM store_counter WHERE mh_code = @p0 ORDER BY sc_name", hoCode)
        End Function

        ''' <summary>
        ''' The counter's orders dated from fromDate to toDate, both days included. Supplier, PO
        ''' type, PO no and item code narrow the list when given; the item code keeps the orders
        ''' with a line of that item.
        ''' </summary>
        Public Function GetPurchaseOrderList(ByVal storeCounter As String, ByVal fromDate As DateTime, ByVal toDate As DateTime, Optional ByVal supplierCode As String = "", Optional ByVal poType As String = "", Optional ByVal poNo As String = "", Optional ByVal itemCode As String = "") As DataTable
            Dim sql As String = "SELECT po.poc_slno, po.po_no, po.pod_date, su.suc_name, su.suc_email, po.poc_delivery," &
                " pt.pt_desc AS TypeDesc, po.poc_repname, po.pon_amount, to_char(po.pod_validupto, 'DD/MM/YYYY') AS pod_validupto," &
                " CASE WHEN po.pod_validupto < current_date THEN 'Expired' ELSE '' END AS Expiry, us.usc_name," &
                " po.poc_cancel, po.poc_close, po.poc_rejected, po.poc_sendmail, po.poc_informsupplier, po.poc_clostype," &
                " po.poc_priortype, po.in_no," &
                " (SELECT pa.usc_code FROM po_approval pa WHERE pa.poc_slno = po.poc_slno AND pa.pa_final = 'Y' LIMIT 1) AS po_appr_usr," &
                " (SELECT count(*) FROM po_approval pa WHERE pa.poc_slno = po.poc_slno AND pa.pa_status = 'A')::integer AS TotalPOApproved" &
                " FROM purchase_order po JOIN supplier su ON su.suc_code = po.suc_code" &
                " JOIN po_type pt ON pt.pt_code = po.pt_code JOIN users us ON us.usc_code = po.usc_code" &
                " WHERE po.sc_code = @p0 AND po.pod_date BETWEEN @p1::date AND @p2::date"
            If supplierCode <> "" Then sql &= " AND po.suc_code = @p3"
            If poType <> "" Then sql &= " AND po.pt_code = @p4"
            If poNo <> "" Then sql &= " AND po.po_no = @p5"
            If itemCode <> "" Then sql &= " AND EXISTS (SELECT 1 FROM po_line pl WHERE pl.poc_slno = po.poc_slno AND pl.itm_code = @p6)"
            Return SqlHelper.GetDataTable(sql, storeCounter, fromDate.Date, toDate.Date, supplierCode, poType, poNo, itemCode)
        End Function

        ''' <summary>
        ''' Cancels an open order (neither cancelled nor closed) with the reason, the user and the
        ''' time, and records the order as the user saw it. True when the order was cancelled.
        ''' </summary>
        Public Function CancelPurchaseOrder(ByVal slno As String, ByVal poNo As String, ByVal supplier As String, ByVal poType As String, ByVal amount As String, ByVal expiry As String, ByVal poDate As String, ByVal userCode As String, ByVal reason As String) As Boolean
            Return SqlHelper.ExecuteNonQuery("WITH cancelled AS (UPDATE purchase_order SET poc_cancel = 'Y', poc_cancelreason = @p8, poc_cancelusr = @p7, poc_canceldate = now()" &
                " WHERE poc_slno = @p0 AND poc_cancel = 'N' AND poc_close = 'N' RETURNING poc_slno)" &
                " INSERT INTO po_cancel (poc_slno, po_no, suc_name, po_type, pon_amount, pod_validupto, pod_date, usc_code, pcn_reason)" &
                " SELECT poc_slno, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8 FROM cancelled",
                CInt(slno), poNo, supplier, poType, amount, expiry, poDate, userCode, reason) = 1
        End Function

        ''' <summary>Stores the mail body and marks the order mailed.</summary>
        Public Function UpdateMailData(ByVal slno As String, ByVal body As String) As Boolean
            Return SqlHelper.ExecuteNonQuery("UPDATE purchase_order SET poc_maildata = @p1, poc_sendmail = 'Y' WHERE poc_slno = @p0", CInt(slno), body) > 0
        End Function

        ''' <summary>Poc_Maildata of the order, DBNull while none is saved.</summary>
        Public Function GetMailData(ByVal slno As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT poc_maildata AS Poc_Maildata FROM purchase_order WHERE poc_slno = @p0", CInt(slno))
        End Function
    End Class
End Namespace
