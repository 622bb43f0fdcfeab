Imports DynamicTT.DynTTSrvc
Imports System.Net
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml

Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ' Mono's DataGrid ends its edit through its data source when it loses focus, so both grids
        ' start bound to their empty data sets.
        myGrid.DataSource = myDataSetIn
        myGrid2.DataSource = myDataSetOut

    End Sub

    Private Sub myGrid_Navigate(ByVal sender As Object, _
   ByVal ne As System.Windows.Forms.NavigateEventArgs) _
   Handles myGrid.Navigate

    End Sub


#Region " Global WebMethods code  "


    ' Initially the input button assigns an XML Schema File to the first datagrid.
    ' Next it loads the datagrid from an XML data file.
    Private myDataSetIn As New DataSet()
    Private myDataSetOut As New DataSet()
    Private myService As New DynTTService

    Private Sub Btn_Input_Click(ByVal sender As System.Object, _
           ByVal e As System.EventArgs) Handles Btn_Input.Click

        ' Clear drops the rows but keeps the tables, so a second click reloads the records instead
        ' of adding a second copy.
        myDataSetIn.Clear()
        myDataSetIn.ReadXmlSchema("Customers.xsd")
        myDataSetIn.ReadXml("CustData.xml")
        ' "CustRow" must name a table defined in Customers.xsd.
        myGrid.SetDataBinding(myDataSetIn, "CustRow")

    End Sub

    Private Sub Btn_Output_Click(ByVal sender As System.Object, _
           ByVal e As System.EventArgs) Handles Btn_Output.Click

        myDataSetOut.Clear()

        Try
            Dim myInXml, myOutXml As Xml.XmlElement

            Dim xmlString As String = myDataSetIn.GetXmlSchema()
            Dim xmlData As String = myDataSetIn.GetXml()

            Dim doc As New XmlDocument()
            Dim doc2 As New XmlDocument()
            doc2.LoadXml(xmlString)
            doc.LoadXml(xmlData)
            ' full WSA input from 2 XML doc objects
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml("<DataSet></DataSet>")
            Dim el As XmlElement = xmlDoc.DocumentElement
            ' The empty xmlns keeps the wrapper element out of any default namespace.
            el.SetAttribute("xmlns", "")
            Dim xNode As XmlNode
            Dim xNode1 As Xml.XmlNode
            ' ImportNode makes deep copies owned by xmlDoc. Appending nodes from doc or doc2
            ' directly would throw, because they belong to another document.
            xNode = xmlDoc.ImportNode(doc2.DocumentElement, True)
            xNode1 = xmlDoc.ImportNode(doc.DocumentElement, True)
            ' Schema goes in before data, and the reply is read back the same way, with the first
            ' element as schema and the second as data.
            el.AppendChild(xNode)
            el.AppendChild(xNode1)

            myInXml = xmlDoc.DocumentElement
            ' ========================  Make Service  Call ===================
            myService.DynTT(myInXml, myOutXml)

            ' seperate answer from schema and data
            ' Get the first element child of content XML stored in the output XML object

            Dim schemaNode As Xml.XmlElement = Nothing
            Dim dataNode As Xml.XmlElement = Nothing
            Dim i As Integer
            ' Text and whitespace nodes are skipped and any third or later element is ignored. If
            ' fewer than two elements arrive, the missing node stays Nothing.
            For i = 0 To myOutXml.ChildNodes.Count - 1
                Dim DocNod As Xml.XmlNode = myOutXml.ChildNodes.Item(i)
                Select Case DocNod.NodeType
                    Case Xml.XmlNodeType.Element
                        If schemaNode Is Nothing Then
                            schemaNode = DocNod
                        ElseIf dataNode Is Nothing Then
                            dataNode = DocNod
                        End If
                End Select
            Next

            Dim schemaReader As New Xml.XmlNodeReader(schemaNode)
            Dim dataReader As New Xml.XmlNodeReader(dataNode)
            ' Now create the dataset and the schema for the dataset
            myDataSetOut.ReadXmlSchema(schemaReader)
            myDataSetOut.ReadXml(dataReader)
            ' "Item" must name a table in the schema the service returns.
            myGrid2.SetDataBinding(myDataSetOut, "Item")

        Catch ex As Exception
            handleWebServiceException(ex)
        End Try

    End Sub

    Private Sub handleWebServiceException(ByVal e As Exception)

        Dim errorMessage As String
        Dim requestId As String

        ' WebException covers transport failures, while SoapException carries a fault sent back by
        ' the service.
        If TypeOf e Is WebException Then
            MsgBox(e.Message, MsgBoxStyle.Critical, "Communications Error")
        ElseIf TypeOf e Is SoapException Then
            Dim se As SoapException = CType(e, SoapException)
            ' get the error detail from the SoapException
            ' Typically, exceptions from databinding agents will be
            ' returned with a custome Detail element
            errorMessage = parseSoapException(se.Detail, requestId)
            MsgBox(errorMessage, MsgBoxStyle.Critical, se.Message)
        Else
            ' Some other unhandled exception - bubble up the exception message
            MsgBox(e.Message, MsgBoxStyle.Critical, "Unhandled Exception")
        End If

    End Sub
    'parse the SoapException into an error message and an RequestID.
    'RequestId is returned byref. ErrorMessage is returned the funciton.
    Private Function parseSoapException(ByVal node As XmlNode, ByRef reqId As String) As String

        Dim n As Xml.XmlNode
        Dim errEl As XmlElement
        ' Both values stay "Unknown" when the fault has no detail or no FaultDetail element.
        Dim errorMessage As String = "Unknown"
        reqId = "Unknown"

        If node Is Nothing Then
            Return errorMessage
        End If

        ' Only the first FaultDetail element is read, and its namespace is ignored because only
        ' LocalName is compared.
        For Each n In node.ChildNodes
            If n.NodeType = XmlNodeType.Element Then
                If n.LocalName = "FaultDetail" Then
                    Dim reqIdEl As XmlElement = n("requestID")
                    If Not reqIdEl Is Nothing Then
                        reqId = reqIdEl.InnerText
                    End If

                    errEl = n("errorMessage")

                    If Not errEl Is Nothing Then
                        errorMessage = errEl.InnerText
                    End If
                    Exit For
                End If
            End If
        Next

        Return errorMessage

    End Function

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
#End Region

End Class
