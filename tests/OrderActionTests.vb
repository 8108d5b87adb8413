Imports Xunit

''' <summary>Cancelling and mailing an order from the list in its host.</summary>
Public Class OrderActionTests

    ''' <summary>
    ''' Builds the JSON body for the ConfirmCancel page method. Only the serial and PO number vary
    ''' and the other fields are fixed text. The arguments are joined in without escaping, so a
    ''' quote in either one would break the JSON.
    ''' </summary>
    Private Shared Function CancelJson(ByVal slno As String, ByVal poNo As String) As String
        Return "{""POSlno"":""" & slno & """,""POno"":""" & poNo & """,""POname"":""Sunrise Drug House"",""POtype"":""Local Purchase""," &
               """POamt"":""88.50"",""POexp"":""15/01/2027"",""POdate"":""16/12/2026"",""Reason"":""Wrong supplier""}"
    End Function

    <Fact>
    Public Sub ConfirmCancelCancelsAnOpenOrderThatTheListThenShowsCancelled()
        Dim page = PageClient.SignedIn("CARLA")
        ' CallMethod leaves Html untouched, so Open must fetch the list again before the row and
        ' tiles are read.
        Assert.Equal("S", page.CallMethod("ConfirmCancel", CancelJson("14", "PO/SC3/0001")))
        page.Open()
        Assert.Matches("<div\s+class=""LGShadow Cancel", page.Row("PO/SC3/0001"))
        ' The tiles run approved, to be approved, rejected, closed, expired, cancelled, total, so
        ' this user's default list now holds one order, counted as cancelled.
        Assert.Equal("0 0 0 0 0 1 1", page.Counts())
    End Sub

    <Fact>
    Public Sub ConfirmCancelRefusesACancelledOrderAndAnswersEWithoutASession()
        ' An order that is already cancelled answers "F", and a client that never signed in
        ' answers "E".
        Assert.Equal("F", PageClient.SignedIn("CARLA").CallMethod("ConfirmCancel", CancelJson("13", "PO/SC2/0003")))
        Assert.Equal("E", New PageClient().CallMethod("ConfirmCancel", CancelJson("11", "PO/SC2/0001")))
    End Sub

    <Fact>
    Public Sub SendSavesTheMailBodyThatGetMailBodyReturnsToASignedInUserAndTheRowShowsItSent()
        Dim page = PageClient.SignedIn("ANITA")
        ' Narrows the list to yesterday through today, which the row PO/SC1/0009 read later must
        ' fall inside.
        page.Search(DateTime.Today.AddDays(-1), DateTime.Today)
        Assert.Equal("", page.CallMethod("GetMailBody", "{""poSlno"":""9""}"))
        ' Posts the form's current fields with these hidden values, targeting the save button.
        page.PostBack(PageClient.Content & "btnSaveMailData", PageClient.Content & "hidPoSlno", "9",
                      PageClient.Content & "hidMailBody", "Kindly deliver the items.")
        Assert.Contains("MailSend();", page.Html)
        Assert.Equal("Kindly deliver the items.", page.CallMethod("GetMailBody", "{""poSlno"":""9""}"))
        ' A client with no session gets an empty answer instead of the saved body.
        Assert.Equal("", New PageClient().CallMethod("GetMailBody", "{""poSlno"":""9""}"))
        ' Searches again so Html holds the list rows rather than the save response.
        page.Search(DateTime.Today.AddDays(-1), DateTime.Today)
        Dim row As String = page.Row("PO/SC1/0009")
        Assert.True(PageClient.Shown(row, "Email_Send.png"))
        Assert.False(PageClient.Shown(row, "email-icon.png"))
    End Sub
End Class
