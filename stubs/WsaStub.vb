' Stand-in for the web services adapter (WSA) at http://localhost:8080/wsa/wsa1 and the
' application server and database behind it, which cannot be had here. It answers the SOAP 1.1
' document/literal calls that the programs' proxies send, from its own data file, Data.xml.
' Start: mono WsaStub.exe [address]
Imports System.IO
Imports System.Net

Public Class WsaStub
    Implements IDisposable

    Private Shared ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Shared ReadOnly Xsi As XNamespace = "http://www.w3.org/2001/XMLSchema-instance"
    Private Shared ReadOnly OrderInfoNs As XNamespace = "urn:OrderInfoSvc:OrderInfo"
    Private Shared ReadOnly CustomerOrderNs As XNamespace = "urn:OrderInfoSvc:CustomerOrder"

    Private ReadOnly listener As New HttpListener()
    Private ReadOnly data As XElement
    ' Session UUIDs: the open connections, and each customer order with its Customer element.
    Private ReadOnly connections As New HashSet(Of String)
    Private ReadOnly customerOrders As New Dictionary(Of String, XElement)

    Public Shared Sub Main(ByVal args() As String)
        Dim url As String = If(args.Length > 0, args(0), "http://localhost:8080/wsa/wsa1")
        Dim stub As New WsaStub(url)
        Console.WriteLine("Listening at " & url)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Sub New(ByVal url As String)
        data = XElement.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data.xml"))
        listener.Prefixes.Add(url.TrimEnd("/"c) & "/")
        listener.Start()
        Dim server As New Threading.Thread(AddressOf Serve)
        server.IsBackground = True
        server.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Close()
    End Sub

    ' One request at a time, so the sessions and the data need no locks.
    Private Sub Serve()
        Do
            Dim context As HttpListenerContext
            Try
                context = listener.GetContext()
            Catch ex As Exception
                Return
            End Try
            Answer(context)
        Loop
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim header As XElement = Nothing
        Dim body As XElement
        Try
            Dim envelope As XElement = XElement.Load(context.Request.InputStream)
            body = Dispatch(envelope.Element(Soap + "Body").Elements().First(), envelope.Element(Soap + "Header"), header)
        Catch ex As Exception
            context.Response.StatusCode = 500
            body = Fault(ex.Message)
        End Try
        Dim reply As New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap), _
            New XAttribute(XNamespace.Xmlns + "xsi", Xsi), _
            If(header Is Nothing, Nothing, New XElement(Soap + "Header", header)), New XElement(Soap + "Body", body))
        Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(reply.ToString(SaveOptions.DisableFormatting))
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.ContentLength64 = bytes.Length
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub

    ' Runs the operation that the body's element names and returns its <Operation>Response;
    ' header is set to a session header that the reply carries.
    Private Function Dispatch(ByVal request As XElement, ByVal headers As XElement, ByRef header As XElement) As XElement
        Dim ns As XNamespace = request.Name.Namespace
        Dim op As String = request.Name.LocalName
        Dim arg As Func(Of String, String) = Function(name) request.Element(ns + name).Value
        Dim customerNumbered As Func(Of String, XElement) = Function(num) data.<Customer>.FirstOrDefault(Function(c) c.@Num = num)
        Dim out As New List(Of XElement)
        If ns = CustomerOrderNs Then
            Dim id As String = Session(headers, CustomerOrderNs + "CustomerOrderID", customerOrders.Keys)
            Dim orders As IEnumerable(Of XElement) = data.<Order>.Where(Function(o) o.@Cust = customerOrders(id).@Num)
            Dim above As Func(Of IEnumerable(Of Decimal)) = Function() orders.Select(AddressOf Total).Where(Function(t) t > XmlConvert.ToDecimal(arg("Threshold")))
            Select Case op
                Case "Release_CustomerOrder"
                    customerOrders.Remove(id)
                Case "GetTotalOrdersByDollar"
                    out.Add(Value(ns + "result", above().Sum()))
                Case "GetTotalOrdersByNumber"
                    out.Add(Value(ns + "result", above().Count()))
                Case "GetOrderDetails"
                    out.Add(Value(ns + "result", Nothing))
                    out.Add(New XElement(ns + "OrderDetails", orders.Select(Function(o) New XElement(ns + "OrderDetailsRow", _
                        Value(ns + "OrderNum", o.@Num), Value(ns + "SalesRep", o.@SalesRep), Value(ns + "OrderDate", o.@OrderDate), _
                        Value(ns + "ShipDate", o.@ShipDate), Value(ns + "TotalDollars", Total(o)), Value(ns + "OrderStatus", o.@Status)))))
                Case Else
                    Throw New InvalidOperationException("Unknown operation " & op)
            End Select
        ElseIf op = "DynTT" Then
            out.Add(Value(ns + "result", Nothing))
            out.Add(New XElement(ns + "tthOUT", DynTT(request.Element(ns + "tthIN").Elements().First())))
        ElseIf op = "Connect_OrderInfo" Then
            Dim id As String = Guid.NewGuid().ToString()
            connections.Add(id)
            header = New XElement(OrderInfoNs + "OrderInfoID", New XElement(OrderInfoNs + "UUID", id))
        Else
            Dim id As String = Session(headers, OrderInfoNs + "OrderInfoID", connections)
            Select Case op
                Case "Release_OrderInfo"
                    connections.Remove(id)
                Case "FindCustomerByNum"
                    Dim customer As XElement = customerNumbered(arg("CustomerNumber"))
                    out.Add(Value(ns + "result", Nothing))
                    out.Add(Value(ns + "CustomerName", customer?.@Name))
                Case "FindCustomerByName"
                    Dim customer As XElement = data.<Customer>.FirstOrDefault(Function(c) String.Equals(c.@Name, arg("NAME"), StringComparison.OrdinalIgnoreCase))
                    out.Add(Value(ns + "result", Nothing))
                    out.Add(Value(ns + "CustomerNumber", customer?.@Num))
                Case "AddCustomer"
                    Dim num As Integer = data.<Customer>.Max(Function(c) CInt(c.@Num)) + 1
                    ' Customers added here go only into the copy of Data.xml loaded at start,
                    ' which is never written back, so they are lost when the stub stops, unlike
                    ' the database behind the real adapter, which keeps them.
                    data.Add(New XElement("Customer", New XAttribute("Num", num), New XAttribute("Name", arg("NAME")), _
                        New XAttribute("Phone", arg("phone")), New XAttribute("Email", arg("email"))))
                    out.Add(Value(ns + "result", Nothing))
                    out.Add(Value(ns + "CustomerNumber", num))
                Case "CreatePO_CustomerOrder"
                    Dim customer As XElement = customerNumbered(arg("custNum"))
                    If customer Is Nothing Then Throw New InvalidOperationException("No customer with number " & arg("custNum"))
                    Dim orderId As String = Guid.NewGuid().ToString()
                    customerOrders.Add(orderId, customer)
                    header = New XElement(CustomerOrderNs + "CustomerOrderID", New XElement(CustomerOrderNs + "UUID", orderId))
                    out.Add(Value(ns + "result", Nothing))
                Case Else
                    Throw New InvalidOperationException("Unknown operation " & op)
            End Select
        End If
        Return New XElement(ns + (op & "Response"), out)
    End Function

    ' DynTT: reads the CustRow rows from the data set sent (its wrapper holds the schema, then the
    ' data) and answers a data set in the same shape whose table Item holds the items on those
    ' customers' orders, with the quantity ordered in all.
    Private Function DynTT(ByVal dataSet As XElement) As XElement
        Dim input As New DataSet()
        input.ReadXmlSchema(dataSet.Elements().First().CreateReader())
        input.ReadXml(dataSet.Elements().ElementAt(1).CreateReader())
        Dim output As New DataSet()
        Dim items As DataTable = output.Tables.Add("Item")
        items.Columns.Add("ItemNum", GetType(Integer))
        items.Columns.Add("ItemName", GetType(String))
        items.Columns.Add("Price", GetType(Decimal))
        items.Columns.Add("Qty", GetType(Integer))
        If input.Tables.Contains("CustRow") Then
            Dim customers As List(Of String) = input.Tables("CustRow").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("CustNum"))).ToList()
            Dim lines As List(Of XElement) = data.<Order>.Where(Function(o) customers.Contains(o.@Cust)).Elements("Line").ToList()
            For Each item As XElement In data.<Item>
                Dim qty As Integer = lines.Where(Function(l) l.@Item = item.@Num).Sum(Function(l) CInt(l.@Qty))
                If qty > 0 Then items.Rows.Add(CInt(item.@Num), item.@Name, XmlConvert.ToDecimal(item.@Price), qty)
            Next
        End If
        Return New XElement(dataSet.Name, XElement.Parse(output.GetXmlSchema()), XElement.Parse(output.GetXml()))
    End Function

    ' The UUID of the session header named, which must be one that the server holds.
    Private Shared Function Session(ByVal headers As XElement, ByVal name As XName, ByVal held As ICollection(Of String)) As String
        Dim id As String = headers?.Element(name)?.Element(name.Namespace + "UUID")?.Value
        If id Is Nothing OrElse Not held.Contains(id) Then
            Throw New InvalidOperationException(String.Format("The server holds no {0} session {1}", name.LocalName, id))
        End If
        Return id
    End Function

    ' An order's TotalDollars: quantity times price over its lines.
    Private Function Total(ByVal order As XElement) As Decimal
        Return order.<Line>.Sum(Function(l) CInt(l.@Qty) * XmlConvert.ToDecimal(data.<Item>.First(Function(i) i.@Num = l.@Item).@Price))
    End Function

    ' An element holding the value, or xsi:nil when there is none.
    Private Shared Function Value(ByVal name As XName, ByVal content As Object) As XElement
        If content Is Nothing Then Return New XElement(name, New XAttribute(Xsi + "nil", "true"))
        Return New XElement(name, content)
    End Function

    Private Shared Function Fault(ByVal message As String) As XElement
        Return New XElement(Soap + "Fault", New XElement("faultcode", "soap:Server"), _
            New XElement("faultstring", "Web service request failed"), _
            New XElement("detail", New XElement("FaultDetail", New XElement("errorMessage", message), _
                New XElement("requestDate", DateTime.Now.ToString("s")), New XElement("requestID", Guid.NewGuid().ToString()))))
    End Function

End Class
