Imports System.Data
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The rules the jobs rest on, through the business and data classes, on the database that
''' run.sh test loads afresh from db/schema.sql and db/data.sql.
''' </summary>
Public Class BusinessRulesTests

    ''' <summary>
    ''' PharmacyStoreBLL holds no state, and xUnit builds a new instance of the test class for each
    ''' test.
    ''' </summary>
    Private ReadOnly bll As New PharmacyStoreBLL

    Private Shared Function PoNos(ByVal dt As DataTable) As String
        ' Sorting by PO number makes the string independent of the query's row order. "PO_NO"
        ' finds the lower-case po_no column because DataTable lookups ignore case when no two
        ' columns differ only by case.
        Return String.Join(",", dt.Select("", "PO_NO").Select(Function(r) r("PO_NO").ToString()))
    End Function

    <Fact>
    Public Sub OrderListKeepsTheCounterAndTheDaysOfTheRangeBothIncluded()
        Dim today As DateTime = DateTime.Today
        ' Only today's orders of SC1 appear: 0007, 0009 and 0010 are dated earlier, and SC2's
        ' orders are left out.
        Assert.Equal("PO/SC1/0001,PO/SC1/0002,PO/SC1/0003,PO/SC1/0004,PO/SC1/0005,PO/SC1/0006,PO/SC1/0008",
                     PoNos(bll.GetPurchaseOrderList("SC1", today, today)))
        ' The range lies wholly before today. BETWEEN on the two dates keeps both end days, and
        ' 0007 is older than ten days.
        Assert.Equal("PO/SC1/0009,PO/SC1/0010", PoNos(bll.GetPurchaseOrderList("SC1", today.AddDays(-10), today.AddDays(-1))))
        Assert.Equal("PO/SC2/0001,PO/SC2/0003", PoNos(bll.GetPurchaseOrderList("SC2", today, today)))
    End Sub

    <Fact>
    Public Sub OrderListWithAnItemCodeKeepsTheOrdersHavingThatItem()
        Dim today As DateTime = DateTime.Today
        Assert.Equal("PO/SC1/0001,PO/SC1/0002", PoNos(bll.GetPurchaseOrderList("SC1", today, today, , , , "ITM002")))
        ' No order of today has that item, so the table is empty but keeps its columns, and the
        ' joined string is empty.
        Assert.Equal("", PoNos(bll.GetPurchaseOrderList("SC1", today, today, , , , "ITM006")))
    End Sub

    <Fact>
    Public Sub OrderListComputesExpiryApprovalsAndTheTextDate()
        Dim dt As DataTable = bll.GetPurchaseOrderList("SC1", DateTime.Today.AddDays(-50), DateTime.Today)
        Dim row As Func(Of String, DataRow) = Function(poNo) dt.Select("PO_NO='" & poNo & "'")(0)
        Assert.Equal("Expired", row("PO/SC1/0009")("Expiry"))
        Assert.Equal("", row("PO/SC1/0001")("Expiry"))
        ' TotalPOApproved counts approvals with status A, while PO_APPR_USR is the user of a final
        ' approval. So order 0002, with one approval and none final, has a count of 1 and a NULL
        ' user.
        Assert.Equal(2, row("PO/SC1/0001")("TotalPOApproved"))
        Assert.Equal("ANITA", row("PO/SC1/0001")("PO_APPR_USR"))
        Assert.Equal(1, row("PO/SC1/0002")("TotalPOApproved"))
        Assert.True(IsDBNull(row("PO/SC1/0002")("PO_APPR_USR")))
        Assert.Equal(0, row("PO/SC1/0004")("TotalPOApproved"))
        ' The SQL's DD/MM/YYYY text equals .NET's dd/MM/yyyy, and this order stays valid for 30
        ' more days.
        Assert.Equal(DateTime.Today.AddDays(30).ToString("dd/MM/yyyy"), row("PO/SC1/0001")("POD_VALIDUPTO"))
        ' Every listed order holds a value in each of these flag columns.
        Assert.Equal(0, dt.Select("POC_CANCEL IS NULL OR POC_CLOSE IS NULL OR POC_REJECTED IS NULL OR Poc_Sendmail IS NULL OR POC_INFORMSUPPLIER IS NULL").Length)
    End Sub

    <Fact>
    Public Sub CancellingAnOpenOrderRecordsItAndASecondCancelIsRefused()
        ' The serial number arrives as text and is converted, while the amount stays text as the
        ' list shows it. The result is True because exactly one cancel record was inserted.
        Assert.True(bll.CancelPurchaseOrder("12", "PO/SC2/0002", "Medline", "Rate Contract", "1,250.000", "15/01/2027", "13/12/2026", "ANITA", "Raised by mistake"))
        Dim order As DataRow = SqlHelper.GetDataTable("SELECT poc_cancel, poc_cancelreason, poc_cancelusr, poc_canceldate FROM purchase_order WHERE poc_slno = 12").Rows(0)
        Assert.Equal("Y", order("poc_cancel"))
        Assert.Equal("Raised by mistake", order("poc_cancelreason"))
        Assert.Equal("ANITA", order("poc_cancelusr"))
        Assert.False(IsDBNull(order("poc_canceldate")))
        Dim record As DataRow = SqlHelper.GetDataTable("SELECT po_no, pon_amount, usc_code FROM po_cancel WHERE poc_slno = 12").Rows(0)
        Assert.Equal("PO/SC2/0002", record("po_no"))
        Assert.Equal("1,250.000", record("pon_amount"))
        ' The order is now cancelled, so the UPDATE matches nothing and the WITH yields no row.
        ' Nothing is inserted, and a count of 0 is not 1.
        Assert.False(bll.CancelPurchaseOrder("12", "PO/SC2/0002", "Medline", "Rate Contract", "1,250.000", "15/01/2027", "13/12/2026", "ANITA", "Again"))
    End Sub

    <Fact>
    Public Sub CancellingAClosedOrderIsRefused()
        ' Order 6 is closed, so nothing changes, and the empty expiry and date texts never reach
        ' an insert.
        Assert.False(bll.CancelPurchaseOrder("6", "PO/SC1/0006", "Sunrise", "Local Purchase", "150.000", "", "", "ANITA", "Late"))
        Assert.Equal("N", SqlHelper.ExecuteScalar("SELECT poc_cancel FROM purchase_order WHERE poc_slno = 6"))
        ' count(*) comes back as a 64-bit integer, which a boxed Integer 0 would not equal.
        Assert.Equal(0L, SqlHelper.ExecuteScalar("SELECT count(*) FROM po_cancel WHERE poc_slno = 6"))
    End Sub

    <Fact>
    Public Sub MailDataIsNullUntilSavedThenReturnedAndTheOrderMarkedMailed()
        ' Before any save the column is NULL, and the table holds DBNull.
        Assert.True(IsDBNull(bll.GetMailData("10").Rows(0)("Poc_Maildata")))
        Assert.True(bll.UpdateMailData("10", "Please send the items today."))
        Assert.Equal("Please send the items today.", bll.GetMailData("10").Rows(0)("Poc_Maildata"))
        Assert.Equal("Y", SqlHelper.ExecuteScalar("SELECT poc_sendmail FROM purchase_order WHERE poc_slno = 10"))
    End Sub

    <Fact>
    Public Sub MenuRightsAndTheAddRightDifferByUser()
        Dim menu As New MenuBLL
        ' The query ignores the user name and filter arguments; only hospital, user, module and
        ' type pick the rows.
        Dim anita As DataTable = menu.GetUserMenuData("H1", "ANITA", "Anita Rao", "PS", "S", "")
        Dim bimal As DataTable = menu.GetUserMenuData("H1", "BIMAL", "Bimal Das", "PS", "S", "")
        Assert.Equal(5, anita.Rows.Count)
        Assert.Equal(1, anita.Select("CMENU_UNIQUEID='ALLOW_EDIT_INDENT_PO'").Length)
        Assert.Equal(0, bimal.Select("CMENU_UNIQUEID='ALLOW_AMEND_PO'").Length)
        ' The same user and module in another hospital hold no rights.
        Assert.Equal(0, menu.GetUserMenuData("H2", "ANITA", "Anita Rao", "PS", "S", "").Rows.Count)
        Dim rights As New UserProfileDAL
        Assert.True(rights.GetUserRightsByUniqueid("ANITA", "PS", "PURCHASEORDER", "H1").Add)
        Assert.False(rights.GetUserRightsByUniqueid("BIMAL", "PS", "PURCHASEORDER", "H1").Add)
        ' The add right belongs to one screen: another screen has no row and gives False.
        Assert.False(rights.GetUserRightsByUniqueid("ANITA", "PS", "OTHERSCREEN", "H1").Add)
    End Sub

    <Fact>
    Public Sub ConvertToDateTakesOnlyTheExactFormat()
        Dim gen As New GenFunction
        Dim value As DateTime
        Assert.True(gen.ConvertToDate("29/02/2024", value, "dd/MM/yyyy"))
        Assert.Equal(New DateTime(2024, 2, 29), value)
        ' The text must fit the format exactly, so a valid day written in another layout is
        ' refused.
        Assert.False(gen.ConvertToDate("2024-02-29", value, "dd/MM/yyyy"))
        ' A day the month does not have is refused too.
        Assert.False(gen.ConvertToDate("31/02/2024", value, "dd/MM/yyyy"))
    End Sub
End Class
