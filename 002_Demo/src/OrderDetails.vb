Imports Demo.OrderService
Imports System.Web.Services.Protocols
Imports System.Xml
Imports System.Net

Public Class OrderDetails

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

#Region "OrderDetails Class Members"
    ''' <summary>
    ''' Starts as an empty Details array so InitGrid can read its type name before any data arrives.
    ''' </summary>
    Dim m_Details() As Details = New Details(-1) {}
#End Region

#Region "OrderDetails Class Methods"
#Region "Event Handlers"
    Private Sub OrderDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitGrid()
    End Sub
#End Region

#Region "Non Event Handlers"
	Public Sub ShowDetails(ByVal custName As String, ByVal proxy As OrderService.CustomerOrderObj)
		Dim detData() As OrderDetailsRow = New OrderDetailsRow(-1) {}
		Dim lastRow As Integer
		Dim rowcntr As Integer
		Try
			lblCustName.Text = custName
			' 3 returned rows give a lastRow of 2 and a loop over 0 to 2, while none gives -1, an
			' empty array and no iterations.
			proxy.GetOrderDetails(detData)

			'determine how many details were retrieved
			lastRow = detData.GetLength(0) - 1

			'Create an array of detail objects with the number of elements
			'equal to the number of returned details.

			ReDim m_Details(lastRow)

			'loop through details returned and populate each element of the array
			'with a detail object

			For rowcntr = 0 To lastRow
				m_Details(rowcntr) = New Details(detData(rowcntr))
			Next

			'Finally, set the grid's data source to be the array of details
			grdDetails.DataSource = m_Details


		Catch ex As Exception
			' Any exception ends here, including one raised while building a row. The grid keeps
			' its previous data source, because it is assigned only after every row is built.
			Me.handleWebServiceException(ex)

		End Try
	End Sub

	Private Sub InitGrid()
		Dim ts As New DataGridTableStyle
		Dim col As DataGridTextBoxColumn
        ' The name is "Details[]". The bound list must have this name for the style to apply, so
        ' the data source must stay a Details array.
        ts.MappingName = m_Details.GetType().Name


        col = New DataGridTextBoxColumn
        ' Each MappingName must equal a Details property name exactly.
        col.MappingName = "OrderNum"
        col.HeaderText = "Order Number"
        col.Alignment = HorizontalAlignment.Center
        col.Width = 50
        ts.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        col.MappingName = "SalesRep"
        col.HeaderText = "Sales Rep"
        col.Alignment = HorizontalAlignment.Center
        col.Width = 60
        ts.GridColumnStyles.Add(col)

		col = New DataGridTextBoxColumn
		col.MappingName = "OrderDate"
		col.HeaderText = "Order Date"
		col.Alignment = HorizontalAlignment.Right
		col.Width = 80
		ts.GridColumnStyles.Add(col)

		col = New DataGridTextBoxColumn
		col.MappingName = "ShipDate"
		col.HeaderText = "Ship Date"
		col.Alignment = HorizontalAlignment.Right
		col.Width = 100
        ts.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        col.MappingName = "TotalDollars"
        col.HeaderText = "Total $$$"
        col.Alignment = HorizontalAlignment.Right
        col.Width = 100
        ts.GridColumnStyles.Add(col)

		col = New DataGridTextBoxColumn
		col.MappingName = "OrderStatus"
		col.HeaderText = "Status"
		col.Alignment = HorizontalAlignment.Right
		col.Width = 100
		ts.GridColumnStyles.Add(col)

		grdDetails.TableStyles.Add(ts)
	End Sub

	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		'For this simple example, just hide the child form: closing a dialog hides it and ends its
		'modal loop, which Hide alone does not under Mono
		Me.Close()
	End Sub

	''' <summary>
	''' WebException covers communication failures and SoapException covers faults raised by the
	''' service; anything else gets the generic box.
	''' </summary>
	Private Sub handleWebServiceException(ByVal e As Exception)

		'1 - demonstrate different ways to handle exception
		'2 - if SoapException, demonstrate how to extract exception info

		If TypeOf e Is WebException Then
			MsgBox(e.Message, MsgBoxStyle.Critical, "Communications Error")
		ElseIf TypeOf e Is SoapException Then
			Dim soapEx As SoapException
			soapEx = CType(e, SoapException)
			Dim reqId As String
			Dim errorMessage As String

			'Because we know the exact makeup of our Soap Exception detail
			'(and because we set it), we can basically "unwrap" it and extract
			'the error and request ID.  
			'Unwrapped, the Soap Exception looks like this:

			'<soap:Fault>
			'  <faultcode>soap:SERVER.Error</faultcode>
			'  <faultstring>Server Error</faultstring>   <= e.Message
			'  <faultactor>...</faultactor>
			'  <detail>                                  <= e.Detail(s)
			'      <FaultDetail>                         <= e.Detail.FirstChild.xxx
			'          <errorMessage>
			'              Unable to determine if database has messages.
			'          </errorMessage>
			'          <requestDate>
			'              7/23/2002 7:39:59 PM
			'          </requestDate>
			'          <requestID>
			'              {4f613a4e-9103-4ecc-9ff4-33d66bf756d6}
			'          </requestID>
			'      </FaultDetail>
			'  </detail>
			'</soap:Fault>

			errorMessage = parseSoapException(soapEx.Detail, reqId)
			' The faultstring becomes the title and the detail's errorMessage the text.
			MsgBox(errorMessage, MsgBoxStyle.Critical, soapEx.Message)
		Else
			MsgBox(e.Message, MsgBoxStyle.Critical, "Unhandled Exception")
		End If

	End Sub


    ''' <summary>
    ''' Returns the errorMessage text of the first FaultDetail child, or "Unknown" when the detail
    ''' or either element is absent. reqId is always assigned, "Unknown" by default.
    ''' </summary>
    Private Function parseSoapException(ByVal node As XmlNode, ByRef reqId As String) As String
        Dim errMsg As String = "Unknown"
        Dim e As XmlNode
        Dim child As XmlElement
        reqId = "Unknown"            '//init 
        ' A fault without a detail element gives no node.
        If node Is Nothing Then
            Return errMsg
        End If
        ' //Use ChildNodes.GetEnumerator 
        For Each e In node.ChildNodes
            ' Skips non-element nodes such as whitespace or comments. LocalName ignores any
            ' namespace prefix on FaultDetail.
            If e.NodeType = XmlNodeType.Element Then
                If (e.LocalName = "FaultDetail") Then

                    '//Ok found the FaultDetails element
                    '//Now extract the requestID and ErrorMesssage
                    child = e("requestID")
                    If Not child Is Nothing Then
                        reqId = child.InnerText
                    End If
                    child = e("errorMessage")
                    If Not child Is Nothing Then
                        errMsg = child.InnerText
                    End If

                    '//All done
                    Return errMsg
                End If
            End If
        Next e
        '//If FaultDetails element not found, return
        Return errMsg

    End Function

#End Region

#End Region
End Class
