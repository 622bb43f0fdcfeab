' A Windows Forms front end for an order web service: it connects, looks up customers by number or
' by name, and, for a customer found by number, creates a customer order object on the server that
' the total and details buttons then query. Two proxy objects share one URL. webService handles
' the connection and lookups, and custOrder works with the order ID copied from it. A non-Nothing
' custOrder.CustomerOrderIDValue marks a live server order, which is released before a new lookup,
' on disconnect and on closing. Control enabling tracks the connection state, and every failed
' call is reported through handleWebServiceException.
Imports System.Xml
Imports System.Web.Services.Protocols
Imports System.Net

Partial Public Class WSTKMain

    ''' <summary>
    ''' Proxy for connecting, releasing and looking up customers, and the source of the order ID
    ''' after CreatePO_CustomerOrder.
    ''' </summary>
    Private webService As OrderService.OrderInfoObj
    ''' <summary>
    ''' Proxy for the per-customer order; it is usable only once its CustomerOrderIDValue has been
    ''' copied from webService.
    ''' </summary>
    Private custOrder As OrderService.CustomerOrderObj

    Private Sub WSTKMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnDisconnect.Enabled = False
        btnConnect.Enabled = True
        icoDisconnected.Visible = True
        icoConnected.Visible = False
        ' create web service
        webService = New OrderService.OrderInfoObj()
        custOrder = New OrderService.CustomerOrderObj()
        ' The box starts with the proxy's default URL; edits reach the proxies only through
        ' txtURL_Leave.
        txtURL.Text = webService.Url    'default WSA URL
    End Sub

    ''' <summary>
    ''' Both proxies get the same URL so order calls go to the endpoint that was connected; while
    ''' connected the box is ReadOnly, so the URL cannot change mid-session.
    ''' </summary>
    Private Sub txtURL_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtURL.Leave
        Dim URL As String = txtURL.Text
        webService.Url = URL
        custOrder.Url = URL
    End Sub

    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        Try
            ' The UI switches to connected only if this call returns without throwing; on failure
            ' the form stays disconnected.
            webService.Connect_OrderInfo("", "", "")
            btnDisconnect.Enabled = True
            btnConnect.Enabled = False
            icoDisconnected.Visible = False
            icoConnected.Visible = True
            grpCustByNum.Enabled = True
            grpCustByName.Enabled = True
            txtURL.ReadOnly = True
            txtCustNum.Focus()
        Catch ex As Exception
            handleWebServiceException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The customer order is released before OrderInfo, and each release has its own Try, so a
    ''' failure is reported but the form still returns to the disconnected state.
    ''' </summary>
    Private Sub btnDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisconnect.Click
        If custOrder.CustomerOrderIDValue IsNot Nothing Then
            Try
                custOrder.Release_CustomerOrder()
            Catch ex As Exception
                handleWebServiceException(ex)
            End Try
            ' The ID is cleared even if the release failed, so no later call reuses it.
            custOrder.CustomerOrderIDValue = Nothing
            btnTotalDollars.Enabled = False
            btnTotalNum.Enabled = False
            btnDetails.Enabled = False
        End If
        Try
            webService.Release_OrderInfo()
        Catch ex As Exception
            handleWebServiceException(ex)
        End Try
        btnDisconnect.Enabled = False
        btnConnect.Enabled = True
        icoDisconnected.Visible = True
        icoConnected.Visible = False
        ' Disabling the groups fires their EnabledChanged handlers, which clear the lookup fields.
        grpCustByNum.Enabled = False
        grpCustByName.Enabled = False
        txtURL.ReadOnly = False
        btnConnect.Focus()
    End Sub

    Private Sub btnFindByNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindByNum.Click
        Dim custNum As Integer
        Dim custName As String
        Try
            ' Non-numeric text makes CInt throw; the outer Catch reports it under "Unhandled
            ' Exception" before any server call is made.
            custNum = CInt(txtCustNum.Text)
            ' release CustomerOrder SMO if exists
            If custOrder.CustomerOrderIDValue IsNot Nothing Then
                Try
                    custOrder.Release_CustomerOrder()
                Catch ex As Exception
                    handleWebServiceException(ex)
                End Try
                custOrder.CustomerOrderIDValue = Nothing
                btnTotalDollars.Enabled = False
                btnTotalNum.Enabled = False
                btnDetails.Enabled = False
            End If

            webService.FindCustomerByNum(custNum, custName)
            ' In VB, a String compared with Nothing is also equal when empty, so both a Nothing
            ' and an empty name count as "not found".
            If custName = Nothing Then
                MsgBox("No customer with that number", MsgBoxStyle.Exclamation, "Get Customer By Number")
                lblCustName.Text = ""
            Else
                lblCustName.Text = custName
                Try
                    custName = webService.CreatePO_CustomerOrder(custNum)
                    ' Copying the ID links custOrder to the order just created through webService;
                    ' the order buttons are enabled only if creation and the copy both succeed.
                    custOrder.CustomerOrderIDValue = webService.CustomerOrderIDValue
                    btnTotalDollars.Enabled = True
                    btnTotalNum.Enabled = True
                    btnDetails.Enabled = True
                Catch ex As Exception
                    handleWebServiceException(ex)
                End Try
            End If
        Catch ex As Exception
            handleWebServiceException(ex)
        End Try
    End Sub

    Private Sub txtURL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtURL.KeyPress
        ' Moving focus to the button first lets the URL box raise Leave, so the typed URL is
        ' applied before connecting; e.Handled stops the Enter key from being processed further.
        If (e.KeyChar = ControlChars.Cr) AndAlso btnConnect.Enabled Then 'enter, unless already connected
            Try
                btnConnect.Focus()
                btnConnect_Click(btnConnect, Nothing)
                e.Handled = True
            Catch ex As Exception
                handleWebServiceException(ex)
            End Try
        End If
    End Sub

    Private Sub WSTKMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' btnDisconnect.Enabled serves as the "connected" flag; nothing is released if the form
        ' was never connected.
        If btnDisconnect.Enabled Then
            Try
                ' release CustomerOrder SMO if specified
                If custOrder.CustomerOrderIDValue IsNot Nothing Then
                    ' The inner Try lets OrderInfo still be released when releasing the order
                    ' fails. Closing is never cancelled.
                    Try
                        custOrder.Release_CustomerOrder()
                    Catch ex As Exception
                        handleWebServiceException(ex)
                    End Try
                End If
                webService.Release_OrderInfo()
            Catch ex As Exception
                handleWebServiceException(ex)
            End Try
        End If
    End Sub

    Private Sub btnFindByName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindByName.Click
        Dim custName As String
        ' A nullable Integer, so Nothing after the call means no match.
        Dim custNum As Integer?
        Try
            custName = txtCustName.Text
            webService.FindCustomerByName(custName, custNum)
            If custNum Is Nothing Then
                MsgBox("No customer with that name", MsgBoxStyle.Exclamation, "Get Customer By Name")
                lblCustNum.Text = ""
            Else
                ' Str puts a leading space before non-negative numbers, so 42 shows as " 42". A
                ' lookup by name fills in the number only and creates no order.
                lblCustNum.Text = Str(custNum)
            End If
        Catch ex As Exception
            handleWebServiceException(ex)
        End Try
    End Sub

    Private Sub btnTotalDollars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTotalDollars.Click
        Dim threshold As String
        Dim amount As Decimal
        ' The prompt repeats until CDec parses the text or the user picks Cancel. For example,
        ' "12.5" gives 12.5, while "abc" (or the empty text from InputBox's own Cancel) shows the
        ' Retry/Cancel message.
        Do
            Try
                threshold = InputBox("Enter total order price threshold", "Calculate Total Orders", "0")
                amount = CDec(threshold)
                Exit Do
            Catch ex As Exception
                If MsgBox(threshold & " is not a valid decimal number", MsgBoxStyle.RetryCancel, "Input Error") = MsgBoxResult.Cancel Then
                    Exit Sub
                End If
            End Try
        Loop
        ' The service result is converted to Decimal for display; Str(3D) shows " 3".
        Dim count As Decimal = CType(custOrder.GetTotalOrdersByDollar(amount), Decimal)
        MsgBox("Total orders by dollar: " & Str(count), MsgBoxStyle.OkOnly, "Total Orders")
    End Sub

    Private Sub btnTotalNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTotalNum.Click
        Dim threshold As String
        Dim amount As Decimal
        Do
            Try
                threshold = InputBox("Enter total order price threshold", "Calculate Total Orders", "0")
                amount = CDec(threshold)
                Exit Do
            Catch ex As Exception
                If MsgBox(threshold & " is not a valid decimal number", MsgBoxStyle.RetryCancel, "Input Error") = MsgBoxResult.Cancel Then
                    Exit Sub
                End If
            End Try
        Loop
        ' Same threshold prompt as the dollar total; here the result is shown as an Integer.
        Dim count As Integer = CType(custOrder.GetTotalOrdersByNumber(amount), Integer)
        MsgBox("Total orders by number: " & Str(count), MsgBoxStyle.OkOnly, "Total Orders")
    End Sub

    Private Sub btnDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetails.Click
        Dim detailsForm As New OrderDetails()
        ' The dialog receives the same custOrder, so it works against the order created by the
        ' last lookup by number.
        detailsForm.ShowDetails(lblCustName.Text, custOrder)
        detailsForm.ShowDialog(Me)
        ' ShowDialog does not dispose a form when it closes, so it is disposed here.
        detailsForm.Dispose()
        detailsForm = Nothing
    End Sub

    ''' <summary>
    ''' Disabling the group on disconnect clears its inputs and results, so nothing from the last
    ''' session remains. A dialog that disables the whole form, as Mono does, clears nothing.
    ''' </summary>
    Private Sub grpCustByNum_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpCustByNum.EnabledChanged
        If grpCustByNum.Enabled = False AndAlso Me.Enabled Then
            lblCustName.Text = ""
            txtCustNum.Text = ""
        End If
    End Sub

    Private Sub grpCustByName_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpCustByName.EnabledChanged
        ' Same rule as grpCustByNum_EnabledChanged, applied to the lookup-by-name fields.
        If grpCustByName.Enabled = False AndAlso Me.Enabled Then
            txtCustName.Text = ""
            lblCustNum.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' WebException covers transport failures. A SoapException is shown with its fault detail text
    ''' as the body and its own message as the title. Anything else, input conversion errors
    ''' included, falls through to the generic branch.
    ''' </summary>
    Private Sub handleWebServiceException(ByVal e As Exception)
        If TypeOf e Is WebException Then
            MsgBox(e.Message, MsgBoxStyle.Critical, "Communications Error")
        ElseIf TypeOf e Is SoapException Then
            Dim se As SoapException = CType(e, SoapException)
            Dim requestID As String
            Dim errorMsg As String = parseSoapException(se.Detail, requestID)
            MsgBox(errorMsg, MsgBoxStyle.Critical, se.Message)
        Else
            MsgBox(e.Message, MsgBoxStyle.Critical, "Unhandled Exception")
        End If
    End Sub

    ''' <summary>
    ''' Only the first FaultDetail element is read. Missing parts, or a missing detail, stay "Unknown".
    ''' </summary>
    Private Function parseSoapException(ByVal node As XmlNode, ByRef reqId As String) As String
        ' Both results start as "Unknown" and are overwritten only by elements that are actually
        ' found.
        Dim errMsg As String = "Unknown"
        reqId = "Unknown"

        If node Is Nothing Then
            Return errMsg
        End If

        ' Only direct children of the detail node are checked. FaultDetail is matched by
        ' LocalName, so a prefixed element still matches, while Item below matches the full Name,
        ' so a prefixed requestID or errorMessage would be missed.
        For Each child As XmlNode In node.ChildNodes
            If child.NodeType = XmlNodeType.Element AndAlso child.LocalName = "FaultDetail" Then
                Dim ridNode As XmlElement = child.Item("requestID")
                If ridNode IsNot Nothing Then
                    reqId = ridNode.InnerText
                End If
                ' For example, <FaultDetail><errorMessage>Bad ID</errorMessage></FaultDetail>
                ' returns "Bad ID" and leaves reqId as "Unknown".
                Dim errNode As XmlElement = child.Item("errorMessage")
                If errNode IsNot Nothing Then
                    errMsg = errNode.InnerText
                End If
                Exit For
            End If
        Next
        Return errMsg
    End Function

End Class
