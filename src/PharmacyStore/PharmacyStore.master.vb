Imports Cylaza.Mediware.CAS.Core

''' <summary>
''' Master page of the pharmacy store pages: the hospital's store counters to choose from. A
''' choice posts the form with the page's btnCounterChange set to the new counter, and becomes
''' the session's StoreCounter here, before the page's change events run.
''' </summary>
Partial Public Class PharmacyStore_PharmacyStore
    Inherits System.Web.UI.MasterPage

    Protected WithEvents ddlStoreCounter As Global.System.Web.UI.WebControls.DropDownList

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            ddlStoreCounter.DataSource = New PharmacyStoreBLL().GetStoreCounters(Session("HoCode"))
            ddlStoreCounter.DataValueField = "sc_code"
            ddlStoreCounter.DataTextField = "sc_name"
            ddlStoreCounter.DataBind()
            ddlStoreCounter.SelectedValue = Session("StoreCounter")
        Else
            Session("StoreCounter") = ddlStoreCounter.SelectedValue
        End If
    End Sub
End Class
