Imports System.Net
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' The list page in its host, used as a browser would: sign-in, opening, searching, the tiles,
''' the counter choice, and its row rules.
''' </summary>
Public Class ListPageTests
    ''' <summary>
    ''' These are today's seven SC1 orders as the page lists them, newest first, which is the
    ''' reverse of the ascending order the data tests use.
    ''' </summary>
    Private Const Today7 As String = "PO/SC1/0008,PO/SC1/0006,PO/SC1/0005,PO/SC1/0004,PO/SC1/0003,PO/SC1/0002,PO/SC1/0001"
    Private Shared ReadOnly Today As DateTime = DateTime.Today

    <Fact>
    Public Sub WithoutASessionTheListLeadsToSignInWhereOnlyAKnownCodeSignsIn()
        Dim page As New PageClient
        ' A client without a session asks for the list and gets a 302 pointing at the sign-in
        ' page.
        Dim response = page.Get(PageClient.ListPath)
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Assert.Equal("/Login.aspx", response.Headers.Location.OriginalString)
        ' An unknown code stays on the form, answering 200 with the message.
        response = page.Post("/Login.aspx", New Dictionary(Of String, String) From {{"UserCode", "NOBODY"}})
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        Assert.Contains("Unknown user code", page.Html)
        ' A known code fills the session and redirects to the list, which the same client then
        ' opens with 200.
        response = page.Post("/Login.aspx", New Dictionary(Of String, String) From {{"UserCode", "ANITA"}})
        Assert.Equal(PageClient.ListPath, response.Headers.Location.OriginalString)
        Assert.Equal(HttpStatusCode.OK, page.Get(PageClient.ListPath).StatusCode)
    End Sub

    <Fact>
    Public Sub OpeningShowsTodaysOrdersOfTheCounterNewestFirstWithTheirCounts()
        Dim page = PageClient.SignedIn("ANITA")
        Dim todayText As String = Today.ToString("dd/MM/yyyy")
        ' Both date boxes start at today in dd/MM/yyyy. The pattern lets other attributes stand
        ' between the id and the value.
        Assert.Matches("_txtFrmDate""[^>]*value=""" & todayText & """", page.Html)
        Assert.Matches("_txtToDate""[^>]*value=""" & todayText & """", page.Html)
        Assert.Equal(Today7, page.Rows())
        ' The counts follow the tile order of the tile test: approved, to be approved, rejected,
        ' closed, expired, cancelled, total. The total of 7 equals the seven rows.
        Assert.Equal("2 2 1 1 0 1 7", page.Counts())
        Assert.Contains("btnNew", page.Html)
        ' This user's hospital takes cancel reasons from the master, so the list opens with
        ' --Select-- of value 0 and no free-text box is rendered.
        Assert.Matches("<select[^>]*ddlCancelreason[^>]*>\s*<option[^>]*value=""0"">--Select--</option>\s*<option value=""R2"">", page.Html)
        Assert.DoesNotContain("txtCancelReason"" type", page.Html)
    End Sub

    <Fact>
    Public Sub AddNewAndTheReasonBoxFollowTheUserAndTheHospital()
        Dim bimal = PageClient.SignedIn("BIMAL")
        ' A user without the add right gets no New button.
        Assert.DoesNotContain("_btnNew""", bimal.Html)
        Dim carla = PageClient.SignedIn("CARLA")
        Assert.Contains("_btnNew""", carla.Html)
        ' The third user's hospital takes a free-text reason instead of the list, limited to 50
        ' characters.
        Assert.DoesNotContain("_ddlCancelreason""", carla.Html)
        Assert.Contains("maxlength=""50""", PageClient.Tag(carla.Html, "_txtCancelReason"""))
    End Sub

    <Fact>
    Public Sub SearchCoversTheRangeAndFromAfterToWarnsWithNoRows()
        Dim page = PageClient.SignedIn("ANITA")
        page.Search(Today.AddDays(-40), Today)
        ' Reaching forty days back adds the three older orders after today's, and the total goes
        ' from 7 to 10.
        Assert.Equal(Today7 & ",PO/SC1/0009,PO/SC1/0010,PO/SC1/0007", page.Rows())
        Assert.Equal("3 3 1 1 1 1 10", page.Counts())
        page.Search(Today, Today.AddDays(-1))
        ' A from date after the to date gives the warning script and an empty grid.
        Assert.Contains("ShowError('Warning','From date cannot be greater than to date')", page.Html)
        Assert.Equal("", page.Rows())
    End Sub

    <Fact>
    Public Sub AnItemCodeKeepsTheOrdersWithThatItemAndAnEmptyOneListsAll()
        Dim page = PageClient.SignedIn("ANITA")
        page.Search(Today.AddDays(-40), Today, itemCode:="ITM003")
        Assert.Equal("PO/SC1/0004,PO/SC1/0009", page.Rows())
        ' The counts follow the filtered list: two orders, both in the total.
        Assert.Equal("1 0 1 0 0 0 2", page.Counts())
        page.Search(Today.AddDays(-40), Today, itemCode:="")
        ' An empty item code drops the filter, and the total is back to 10.
        Assert.Equal("10", page.Counts().Split(" "c)(6))
    End Sub

    <Fact>
    Public Sub EachTileListsItsOrdersAsManyAsItsCountAndIsMarkedActive()
        Dim page = PageClient.SignedIn("ANITA")
        Dim tiles = {"radApproved", "radTobeApprove", "radRejectededPo", "radClosedPo", "radExpiredPo", "RadCanceledPO", "radTotal"}
        Dim classes = {"Approved", "ToBeApprove", "RejectPo", "ClosePo", "ExpiredPo", "Canceled", "Total"}
        For i As Integer = 0 To tiles.Length - 1
            ' The third argument picks the tile. The rows it lists must match its count in Counts,
            ' and the page marks its tile SummaryActive.
            page.Search(Today.AddDays(-40), Today, tiles(i))
            Dim rows As String = page.Rows()
            ' An empty string means no rows, since splitting it would give one element.
            Assert.Equal(page.Counts().Split(" "c)(i), If(rows = "", 0, rows.Split(","c).Length).ToString())
            Assert.Contains("$('." & classes(i) & "').addClass('SummaryActive')", page.Html)
        Next
        page.Search(Today.AddDays(-40), Today, "radRejectededPo")
        ' The rejected tile lists one order, and the expired tile one other.
        Assert.Equal("PO/SC1/0004", page.Rows())
        page.Search(Today.AddDays(-40), Today, "radExpiredPo")
        Assert.Equal("PO/SC1/0007", page.Rows())
    End Sub

    <Fact>
    Public Sub ChoosingAnotherCounterReloadsTheListForIt()
        Dim page = PageClient.SignedIn("ANITA")
        ' The post sets both the master's drop-down and the page's btnCounterChange to SC2. The
        ' master saves the choice to the session in its Load.
        page.PostBack("", "ctl00$ddlStoreCounter", "SC2", PageClient.Content & "btnCounterChange", "SC2")
        Assert.Equal("PO/SC2/0003,PO/SC2/0001", page.Rows())
        Assert.Equal("0 1 0 0 0 1 2", page.Counts())
        ' The drop-down keeps SC2 selected, and the later search still lists SC2's orders because
        ' the choice lives in the session.
        Assert.Contains("<option selected=""selected"" value=""SC2"">", page.Html)
        page.Search(Today, Today)
        Assert.Equal("PO/SC2/0003,PO/SC2/0001", page.Rows())
    End Sub

    <Fact>
    Public Sub RowsMarkCancelledClosedAndExpiredOrdersAndTheInformedSupplier()
        Dim page = PageClient.SignedIn("ANITA")
        page.Search(Today.AddDays(-40), Today)
        ' Cancelled order 0005 shows the cancel shade, closed 0006 gets the CL mark and expired
        ' 0007 the E mark. Only 0001 is marked informed to the supplier.
        Assert.True(PageClient.Shown(page.Row("PO/SC1/0005"), "LGShadow Cancel"))
        Assert.False(PageClient.Shown(page.Row("PO/SC1/0001"), "LGShadow Cancel"))
        Assert.Matches("btnClose ClosedManually"">\s*CL\s", page.Row("PO/SC1/0006"))
        Assert.Matches("btnClose Expired"">\s*E\s", page.Row("PO/SC1/0007"))
        Assert.False(PageClient.Shown(page.Row("PO/SC1/0001"), "btnClose Close"))
        Assert.True(PageClient.Shown(page.Row("PO/SC1/0001"), "Informed to Supplier"))
        Assert.False(PageClient.Shown(page.Row("PO/SC1/0002"), "Informed to Supplier"))
    End Sub

    <Fact>
    Public Sub RowsShowTheApprovalLevelWhileNotFinalAndTheApprovedOrRejectedIcon()
        Dim page = PageClient.SignedIn("ANITA")
        ' The approval level shows only while no final approval exists: 0002 has one approval and
        ' shows 1, while 0001 and 0003 show no level.
        Assert.True(PageClient.Shown(page.Row("PO/SC1/0002"), "clsApprLevel"))
        Assert.Contains(">1</span>", page.Row("PO/SC1/0002"))
        Assert.False(PageClient.Shown(page.Row("PO/SC1/0001"), "clsApprLevel"))
        Assert.False(PageClient.Shown(page.Row("PO/SC1/0003"), "clsApprLevel"))
        ' The finally approved order shows the green icon, and rejected 0004 shows the
        ' not-approved one.
        Assert.True(PageClient.Shown(page.Row("PO/SC1/0001"), "ConfirmGreen.png"))
        Assert.False(PageClient.Shown(page.Row("PO/SC1/0001"), "NotApproved.png"))
        Assert.False(PageClient.Shown(page.Row("PO/SC1/0004"), "ConfirmGreen.png"))
        Assert.True(PageClient.Shown(page.Row("PO/SC1/0004"), "NotApproved.png"))
    End Sub

    <Fact>
    Public Sub RowsShowOnePriorityBadgeForEachKnownCode()
        Dim page = PageClient.SignedIn("ANITA")
        ' Each pair is an order and its expected priority digit. The pattern takes the digit
        ' inside a LEGNButton div, and each row must hold exactly one.
        For Each expected In {"PO/SC1/0001 1", "PO/SC1/0002 2", "PO/SC1/0004 3", "PO/SC1/0005 4", "PO/SC1/0003 5"}
            Dim badges = Regex.Matches(page.Row(expected.Split(" "c)(0)), "class='LEGNButton [^']*'[^>]*>(\d)</div>")
            Assert.Equal(1, badges.Count)
            Assert.Equal(expected.Split(" "c)(1), badges(0).Groups(1).Value)
        Next
    End Sub

    <Fact>
    Public Sub RowsOfferEditViewAndAmendByTheUsersRights()
        Dim anita = PageClient.SignedIn("ANITA")
        ' With the edit right, indent order 0003 offers editing, while cancelled 0005 only offers
        ' viewing.
        Dim indentOrder As String = PageClient.Tag(anita.Row("PO/SC1/0003"), "btnEdit NewButton")
        Assert.Contains("../img/Edit.png", indentOrder)
        Assert.Contains("Click here to edit PO", indentOrder)
        Dim cancelled As String = PageClient.Tag(anita.Row("PO/SC1/0005"), "btnEdit NewButton")
        Assert.Contains("../img/view.png", cancelled)
        Assert.Contains("Click here to view PO", cancelled)
        Assert.Contains("Click here for purchase order amendment", anita.Row("PO/SC1/0001"))
        Dim bimal = PageClient.SignedIn("BIMAL")
        ' Without the edit right the same order only offers viewing, and no amend button appears
        ' at all.
        indentOrder = PageClient.Tag(bimal.Row("PO/SC1/0003"), "btnEdit NewButton")
        Assert.Contains("../img/view.png", indentOrder)
        Assert.Contains("Click here to view PO", indentOrder)
        Assert.DoesNotContain("btnAmend", bimal.Html)
    End Sub

    <Fact>
    Public Sub RowsOfferPrintAndEmailByApprovalAndRight()
        Dim anita = PageClient.SignedIn("ANITA")
        ' Order 0002, not finally approved, offers print and mail to the first user but not to the
        ' second. Approved 0001 offers both to the second user.
        Assert.True(PageClient.Shown(anita.Row("PO/SC1/0002"), "btnPrint NewButton"))
        Assert.True(PageClient.Shown(anita.Row("PO/SC1/0002"), "email-icon.png"))
        Dim bimal = PageClient.SignedIn("BIMAL")
        Assert.False(PageClient.Shown(bimal.Row("PO/SC1/0002"), "btnPrint NewButton"))
        Assert.False(PageClient.Shown(bimal.Row("PO/SC1/0002"), "email-icon.png"))
        Assert.True(PageClient.Shown(bimal.Row("PO/SC1/0001"), "btnPrint NewButton"))
        Assert.True(PageClient.Shown(bimal.Row("PO/SC1/0001"), "email-icon.png"))
        Assert.False(PageClient.Shown(bimal.Row("PO/SC1/0001"), "Email_Send.png"))
        ' Order 0008 is already mailed, so the sent icon replaces the mail icon.
        Assert.True(PageClient.Shown(bimal.Row("PO/SC1/0008"), "Email_Send.png"))
        Assert.False(PageClient.Shown(bimal.Row("PO/SC1/0008"), "email-icon.png"))
        Dim carla = PageClient.SignedIn("CARLA")
        ' The third user has neither the print column nor its toolbar icon.
        Assert.DoesNotContain("thPrint", carla.Html)
        Assert.DoesNotContain("Tool-Print.png", carla.Html)
    End Sub

    <Fact>
    Public Sub RowsCutLongTextsTo16CharactersAndShowAmountsWithTheHospitalsDecimals()
        Dim anita = PageClient.SignedIn("ANITA")
        Dim row As String = anita.Row("PO/SC1/0001")
        ' Texts over 16 characters are cut to their first 16, with the full text kept in the
        ' title.
        Assert.Matches("title='Medline Pharmaceuticals Distributors'[^>]*>\s*Medline Pharmace\s*</td>", row)
        Assert.Matches("title='Rajesh Kumar Srinivasan'>\s*Rajesh Kumar Sri\s*</td>", row)
        ' Amounts use the hospital's decimal places: three in the first hospital, two in the third
        ' user's.
        Assert.Matches(">\s*12,500.500\s*</td>", row)
        Assert.Matches(">\s*88.50\s*</td>", PageClient.SignedIn("CARLA").Row("PO/SC3/0001"))
    End Sub
End Class
