Imports System.Net
Imports System.Web.Services.Protocols
Imports Demo.OrderService

''' <summary>
''' Belongs to the Server collection, so the server at the proxies' default address is running while
''' these tests run.
''' </summary>
<Collection("Server")>
Public Class DemoTests

    ''' <summary>
    ''' Builds the main form as the program's startup would and presses Connect, which leaves an
    ''' OrderInfo session open on the server.
    ''' </summary>
    Private Shared Function Connected() As Form
        Dim form As Form = MainForm(GetType(Demo.WSTKMain).Assembly)
        Click(form, "btnConnect")
        Return form
    End Function

    ''' <summary>
    ''' Types the number and presses the Find button, then returns the form's own custOrder proxy,
    ''' whose CustomerOrderIDValue holds the session that this search opened.
    ''' </summary>
    Private Shared Function FindByNum(ByVal form As Form, ByVal number As String) As CustomerOrderObj
        Find(Of TextBox)(form, "txtCustNum").Text = number
        Click(form, "btnFindByNum")
        Return CType(Field(form, "custOrder"), CustomerOrderObj)
    End Function

    ' A proxy that sends a session UUID the server may or may not hold.
    Private Shared Function OrderInfo(ByVal uuid As String) As OrderInfoObj
        Dim proxy As New OrderInfoObj()
        proxy.OrderInfoIDValue = New OrderInfoID()
        proxy.OrderInfoIDValue.UUID = uuid
        Return proxy
    End Function

    ''' <summary>
    ''' Passing Nothing sends a header with no UUID, which the server rejects just as it rejects an
    ''' unknown one.
    ''' </summary>
    Private Shared Function CustomerOrder(ByVal uuid As String) As CustomerOrderObj
        Dim proxy As New CustomerOrderObj()
        proxy.CustomerOrderIDValue = New CustomerOrderID()
        proxy.CustomerOrderIDValue.UUID = uuid
        Return proxy
    End Function

    <Fact>
    Public Sub ConnectEnablesTheGroupsAndLocksTheUrl()
        Using form As Form = Connected()
            Assert.True(Find(Of GroupBox)(form, "grpCustByNum").Enabled)
            Assert.True(Find(Of GroupBox)(form, "grpCustByName").Enabled)
            Assert.True(Find(Of TextBox)(form, "txtURL").ReadOnly)
            Assert.False(Find(Of Button)(form, "btnConnect").Enabled)
            Assert.True(Find(Of Button)(form, "btnDisconnect").Enabled)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EnterInTheUrlFieldPointsBothProxiesThereAndConnects()
        Using form As Form = MainForm(GetType(Demo.WSTKMain).Assembly)
            Dim url As TextBox = Find(Of TextBox)(form, "txtURL")
            ' Sends the key press to the protected OnKeyPress through reflection, as typing Enter
            ' (character 13) in the focused box would.
            url.Focus()
            url.Text = "http://localhost:8080/wsa/wsa1/"
            Invoke(url, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
            ' Both proxies take the text unchanged, trailing slash included, and the enabled group
            ' shows that the connect ran.
            Assert.Equal(url.Text, CType(Field(form, "webService"), OrderInfoObj).Url)
            Assert.Equal(url.Text, CType(Field(form, "custOrder"), CustomerOrderObj).Url)
            Assert.True(Find(Of GroupBox)(form, "grpCustByNum").Enabled)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub FindByNumberShowsTheNameAndOpensACustomerOrder()
        Using form As Form = Connected()
            ' Keeps the first customer order's UUID so the test can show later that a second
            ' search releases it.
            Dim first As String = FindByNum(form, "1").CustomerOrderIDValue.UUID
            Assert.Equal("Harbor Outfitters", Find(Of Label)(form, "lblCustName").Text)
            Assert.True(Find(Of Button)(form, "btnTotalDollars").Enabled)
            Assert.True(Find(Of Button)(form, "btnTotalNum").Enabled)
            Assert.True(Find(Of Button)(form, "btnDetails").Enabled)

            Dim custOrder As CustomerOrderObj = FindByNum(form, "2")
            Assert.Equal("Summit Sports", Find(Of Label)(form, "lblCustName").Text)
            ' The CustomerOrderID header comes back on the OrderInfo proxy from
            ' CreatePO_CustomerOrder, and the form hands the same UUID to the CustomerOrder proxy.
            Assert.Equal(CType(Field(form, "webService"), OrderInfoObj).CustomerOrderIDValue.UUID, custOrder.CustomerOrderIDValue.UUID)
            ' The first search's customer order was released.
            Assert.Throws(Of SoapException)(Sub() CustomerOrder(first).GetOrderDetails(Nothing))
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub FindByNameShowsTheNumber()
        Using form As Form = Connected()
            ' Mixed case still finds customer 2, because the name match ignores case. The label
            ' shows the number with a leading space.
            Find(Of TextBox)(form, "txtCustName").Text = "summit SPORTS"
            Click(form, "btnFindByName")
            Assert.Equal(" 2", Find(Of Label)(form, "lblCustNum").Text)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UnknownNumberAndNameGiveNoCustomer()
        Using form As Form = Connected()
            Dim webService As OrderInfoObj = CType(Field(form, "webService"), OrderInfoObj)
            ' These values are not null at the start, so the asserts below prove that the ByRef
            ' outputs were overwritten with Nothing when no customer matched.
            Dim name As String = "unset"
            Dim number As Integer? = 7
            webService.FindCustomerByNum(99, name)
            webService.FindCustomerByName("Nobody Here", number)
            Assert.Null(name)
            Assert.Null(number)
            ' An unknown number gives no fault in the lookups above, but it does give a fault when
            ' a customer order is created for it.
            Assert.Throws(Of SoapException)(Function() webService.CreatePO_CustomerOrder(99))
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TotalByDollarSumsTheOrdersAboveTheThreshold()
        Using form As Form = Connected()
            Dim custOrder As CustomerOrderObj = FindByNum(form, "2")
            ' Customer 2's orders total 540.40. Only one of them exceeds 100, at 378.40, so the
            ' other orders come to 162.00 together.
            Assert.Equal(540.4D, custOrder.GetTotalOrdersByDollar(0D).Value)
            Assert.Equal(378.4D, custOrder.GetTotalOrdersByDollar(100D).Value)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TotalByNumberCountsTheOrdersAboveTheThreshold()
        Using form As Form = Connected()
            Dim custOrder As CustomerOrderObj = FindByNum(form, "2")
            Assert.Equal(3, custOrder.GetTotalOrdersByNumber(0D))
            Assert.Equal(1, custOrder.GetTotalOrdersByNumber(100D))
            ' Customer 4 has no orders, so the count is zero rather than a fault.
            Assert.Equal(0, FindByNum(form, "4").GetTotalOrdersByNumber(0D))
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DetailsShowOneRowPerOrderAndCloseHidesThem()
        Using form As Form = Connected()
            FindByNum(form, "2")
            Dim details As Demo.OrderDetails = Nothing
            Dim shown As Boolean
            Dim grid As DataGrid = Nothing
            Dim name As String = Nothing
            ' The dialog's own message loop runs this once it is open; it closes the dialog.
            form.BeginInvoke(New MethodInvoker(Sub()
                                                   ' Everything is read here before btnClose is
                                                   ' pressed, because the dialog is hidden once it
                                                   ' closes.
                                                   details = Application.OpenForms.OfType(Of Demo.OrderDetails)().First()
                                                   shown = details.Visible
                                                   grid = Find(Of DataGrid)(details, "grdDetails")
                                                   name = Find(Of Label)(details, "lblCustName").Text
                                                   Click(details, "btnClose")
                                               End Sub))
            ' This call returns only after the dialog has closed, so the values gathered in the
            ' queued code are set by then.
            Click(form, "btnDetails")
            Assert.True(shown)
            Assert.False(details.Visible)
            Assert.Equal("Summit Sports", name)
            ' The grid is bound to an array with one element per order, which gives three for
            ' customer 2.
            Assert.Equal(3, CType(grid.DataSource, Array).Length)
            Assert.Equal({"Order Number", "Sales Rep", "Order Date", "Ship Date", "Total $$$", "Status"}, _
                grid.TableStyles(0).GridColumnStyles.Cast(Of DataGridColumnStyle)().Select(Function(c) c.HeaderText))
            ' Row 1 is the second order. Its ship date reads Date.MinValue, and its total is a
            ' currency string in the current culture's format.
            Assert.Equal(104, grid(1, 0))
            Assert.Equal(New Date(2026, 6, 20), grid(1, 2))
            Assert.Equal(Date.MinValue, grid(1, 3))
            Assert.Equal(FormatCurrency(72.5D), grid(1, 4))
            Assert.Equal("Ordered", grid(1, 5))
            ' The dialog leaves the main form usable, with the customer still shown.
            Assert.True(form.Enabled)
            Assert.Equal("Summit Sports", Find(Of Label)(form, "lblCustName").Text)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DisconnectAndClosingReleaseTheSessions()
        Using form As Form = Connected()
            Dim webService As OrderInfoObj = CType(Field(form, "webService"), OrderInfoObj)
            Dim custOrder As CustomerOrderObj = FindByNum(form, "1")
            ' Takes the UUIDs before disconnecting, because Disconnect clears the CustomerOrder
            ' proxy's header.
            Dim connection As String = webService.OrderInfoIDValue.UUID
            Dim order As String = custOrder.CustomerOrderIDValue.UUID
            Click(form, "btnDisconnect")
            Assert.Null(custOrder.CustomerOrderIDValue)
            ' A release sent again with the saved UUIDs gets a fault, which shows that the server
            ' no longer holds either session.
            Assert.Throws(Of SoapException)(Sub() CustomerOrder(order).Release_CustomerOrder())
            Assert.Throws(Of SoapException)(Sub() OrderInfo(connection).Release_OrderInfo())
            Assert.True(Find(Of Button)(form, "btnConnect").Enabled)
            Assert.False(Find(Of GroupBox)(form, "grpCustByNum").Enabled)
            Assert.False(Find(Of TextBox)(form, "txtURL").ReadOnly)
            Assert.Equal("", Find(Of TextBox)(form, "txtCustNum").Text)
            Assert.Equal("", Find(Of Label)(form, "lblCustName").Text)

            ' The form keeps the same proxy objects when it reconnects, so webService and
            ' custOrder now carry the new sessions.
            Click(form, "btnConnect")
            FindByNum(form, "3")
            connection = webService.OrderInfoIDValue.UUID
            order = custOrder.CustomerOrderIDValue.UUID
            ' Closing the form has to release both sessions, just as Disconnect does.
            form.Close()
            Assert.Throws(Of SoapException)(Sub() CustomerOrder(order).Release_CustomerOrder())
            Assert.Throws(Of SoapException)(Sub() OrderInfo(connection).Release_OrderInfo())
        End Using
    End Sub

    <Fact>
    Public Sub AnUnknownSessionGetsAFaultThatTheFormsRead()
        Dim fault As SoapException = Assert.Throws(Of SoapException)(Sub() OrderInfo("no-such-session").FindCustomerByNum(1, Nothing))
        ' The message is the fixed faultstring. The server's own text travels only in the detail,
        ' which the forms read below.
        Assert.Equal("Web service request failed", fault.Message)
        Assert.Throws(Of SoapException)(Sub() CustomerOrder(Nothing).GetTotalOrdersByNumber(0D))
        Using form As New Demo.WSTKMain(), details As New Demo.OrderDetails(), dynTT As New DynamicTT.Form1()
            ' Each of the three forms has a parseSoapException, reached through reflection, and
            ' each must pull the same errorMessage out of the detail.
            For Each reader As Object In New Object() {form, details, dynTT}
                Dim requestID As String = Nothing
                Assert.Equal("The server holds no OrderInfoID session no-such-session", Invoke(reader, "parseSoapException", fault.Detail, requestID))
                ' A fault without a detail element reaches the forms with Detail Nothing.
                Assert.Equal("Unknown", Invoke(reader, "parseSoapException", New SoapException("Server Error", SoapException.ServerFaultCode).Detail, requestID))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub WithNoServerTheProxiesThrowWebException()
        Dim webService As New OrderInfoObj()
        webService.Url = "http://localhost:1/wsa/wsa1"
        ' Nothing listens on port 1, so the request fails at the connection and there is no SOAP
        ' fault to turn into a SoapException.
        Assert.Throws(Of WebException)(Sub() webService.Connect_OrderInfo("", "", ""))
        Dim dynTT As New DynamicTT.DynTTSrvc.DynTTService()
        dynTT.Url = webService.Url
        Assert.Throws(Of WebException)(Function() dynTT.DynTT(Nothing, Nothing))
    End Sub

    <Fact>
    Public Sub AddCustomerGivesANumberThatFindByNameFinds()
        Dim webService As New OrderInfoObj()
        webService.Connect_OrderInfo("", "", "")
        Dim added As Integer? = Nothing
        Dim found As Integer? = Nothing
        ' All tests in the collection share one server, and other tests add customers too, so the
        ' new number is only checked to be above 4, past customers 1 to 4 that the other tests
        ' read.
        webService.AddCustomer("Pine Ridge Cycles", "555-0199", "ride@pine.example", added)
        webService.FindCustomerByName("Pine Ridge Cycles", found)
        Assert.True(added > 4)
        Assert.Equal(added, found)
        webService.Release_OrderInfo()
    End Sub

End Class
