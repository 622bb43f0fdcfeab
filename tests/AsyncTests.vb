Imports System.ComponentModel
Imports System.Web.Services.Protocols
Imports Demo.OrderService

<Collection("Server")>
Public Class AsyncTests

    ''' <summary>
    ''' Finish sets this event once per completed call. An AutoResetEvent clears on the wait that
    ''' takes the signal, so each Async call has to be followed by one Wait before the next call
    ''' starts.
    ''' </summary>
    Private ReadOnly done As New Threading.AutoResetEvent(False)
    Private last As AsyncCompletedEventArgs

    ''' <summary>
    ''' One handler serves every Completed event of both proxies, so it keeps only the latest call's
    ''' arguments.
    ''' </summary>
    Private Sub Finish(ByVal sender As Object, ByVal e As AsyncCompletedEventArgs)
        last = e
        done.Set()
    End Sub

    ''' <summary>
    ''' Fails the test if no completion arrives within 10 seconds, then casts the stored arguments
    ''' to the event's own type. A wrong T throws InvalidCastException.
    ''' </summary>
    Private Function Wait(Of T As AsyncCompletedEventArgs)() As T
        Assert.True(done.WaitOne(10000))
        Return CType(last, T)
    End Function

    <Fact>
    Public Sub AsyncCallsGiveTheBlockingResults()
        Dim webService As New OrderInfoObj()
        Dim custOrder As New CustomerOrderObj()
        AddHandler webService.Connect_OrderInfoCompleted, AddressOf Finish
        AddHandler webService.Release_OrderInfoCompleted, AddressOf Finish
        AddHandler webService.CreatePO_CustomerOrderCompleted, AddressOf Finish
        AddHandler webService.AddCustomerCompleted, AddressOf Finish
        AddHandler webService.FindCustomerByNameCompleted, AddressOf Finish
        AddHandler webService.FindCustomerByNumCompleted, AddressOf Finish
        AddHandler custOrder.Release_CustomerOrderCompleted, AddressOf Finish
        AddHandler custOrder.GetTotalOrdersByDollarCompleted, AddressOf Finish
        AddHandler custOrder.GetTotalOrdersByNumberCompleted, AddressOf Finish
        AddHandler custOrder.GetOrderDetailsCompleted, AddressOf Finish

        webService.Connect_OrderInfoAsync("", "", "")
        Assert.Null(Wait(Of AsyncCompletedEventArgs)().Error)
        webService.FindCustomerByNumAsync(1)
        Assert.Equal("Harbor Outfitters", Wait(Of FindCustomerByNumCompletedEventArgs)().CustomerName)
        webService.FindCustomerByNameAsync("Lakeside Bikes")
        Assert.Equal(3, Wait(Of FindCustomerByNameCompletedEventArgs)().CustomerNumber)
        webService.AddCustomerAsync("Async Anglers", "", "")
        Dim added As Integer? = Wait(Of AddCustomerCompletedEventArgs)().CustomerNumber
        Dim found As Integer? = Nothing
        ' The Begin/End pair does the same lookup without the event and gives the number through
        ' its ByRef argument. That number must match the one AddCustomer returned.
        webService.EndFindCustomerByName(webService.BeginFindCustomerByName("Async Anglers", Nothing, Nothing), found)
        Assert.Equal(added, found)

        webService.CreatePO_CustomerOrderAsync(1)
        Assert.Null(Wait(Of CreatePO_CustomerOrderCompletedEventArgs)().Error)
        ' The CreatePO_CustomerOrder reply puts its session header on the OrderInfo proxy. Copying
        ' it to the CustomerOrder proxy makes that proxy's calls carry the session.
        custOrder.CustomerOrderIDValue = webService.CustomerOrderIDValue
        custOrder.GetTotalOrdersByDollarAsync(0D)
        ' Customer 1's orders total 457.99 above a zero threshold, and the blocking Begin/End form
        ' must give the same sum.
        Assert.Equal(457.99D, Wait(Of GetTotalOrdersByDollarCompletedEventArgs)().Result.Value)
        Assert.Equal(457.99D, custOrder.EndGetTotalOrdersByDollar(custOrder.BeginGetTotalOrdersByDollar(0D, Nothing, Nothing)).Value)
        ' With a threshold of 210, only one of customer 1's two orders counts. The two rows from
        ' GetOrderDetails below confirm there are two orders.
        custOrder.GetTotalOrdersByNumberAsync(210D)
        Assert.Equal(1, Wait(Of GetTotalOrdersByNumberCompletedEventArgs)().Result)
        custOrder.GetOrderDetailsAsync()
        Assert.Equal(2, Wait(Of GetOrderDetailsCompletedEventArgs)().OrderDetails.Length)
        custOrder.Release_CustomerOrderAsync()
        Assert.Null(Wait(Of AsyncCompletedEventArgs)().Error)

        webService.Release_OrderInfoAsync()
        Assert.Null(Wait(Of AsyncCompletedEventArgs)().Error)
        ' After the release the server no longer holds the connection's UUID, so the fault arrives
        ' as a SoapException in Error instead of being thrown.
        webService.FindCustomerByNumAsync(1)
        Assert.IsType(Of SoapException)(Wait(Of AsyncCompletedEventArgs)().Error)
    End Sub

End Class
