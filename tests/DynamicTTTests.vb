''' <summary>
''' Drives the DynamicTT program's main form against the server. Btn_Input fills myGrid with the
''' CustRow table, and Btn_Output sends that data set to DynTT and shows the returned Item table in
''' myGrid2. ClickFrom moves the focus off a grid before it clicks, as a user does. Rows reads back
''' the DataRows a grid shows through its DataSource and DataMember. Buttons are pressed twice so
''' that the exact row lists prove that repeating a press neither duplicates the customers nor
''' appends items.
''' </summary>
<Collection("Server")>
Public Class DynamicTTTests

    ' Moves the focus from a grid to a button, as a user's click on the button does.
    Private Shared Sub ClickFrom(ByVal form As Form, ByVal gridName As String, ByVal buttonName As String)
        Find(Of DataGrid)(form, gridName).Focus()
        Find(Of Button)(form, buttonName).Focus()
        Click(form, buttonName)
    End Sub

    Private Shared Function Rows(ByVal form As Form, ByVal gridName As String) As DataRow()
        Dim grid As DataGrid = Find(Of DataGrid)(form, gridName)
        Return CType(grid.DataSource, DataSet).Tables(grid.DataMember).Rows.Cast(Of DataRow)().ToArray()
    End Function

    <Fact>
    Public Sub PrepareInputLoadsTheCustomerRowsOnce()
        Using form As Form = MainForm(GetType(DynamicTT.Form1).Assembly)
            ClickFrom(form, "myGrid", "Btn_Input")
            Click(form, "Btn_Input")
            Assert.Equal("CustRow", Find(Of DataGrid)(form, "myGrid").DataMember)
            Assert.Equal({"Harbor Outfitters", "Lakeside Bikes", "Quiet Trails"}, Rows(form, "myGrid").Select(Function(r) CStr(r("Name"))))
        End Using
    End Sub

    <Fact>
    Public Sub CallDynTTShowsTheItemsOfTheInputCustomersAndReplacesThem()
        Using form As Form = MainForm(GetType(DynamicTT.Form1).Assembly)
            Click(form, "Btn_Input")
            Click(form, "Btn_Output")
            Click(form, "Btn_Output")
            Dim items() As DataRow = Rows(form, "myGrid2")
            Assert.Equal("Item", Find(Of DataGrid)(form, "myGrid2").DataMember)
            ' Items 1, 3, 4 and 5 carry the quantities summed over the three input customers'
            ' order lines. Any item with a total of zero is left out, so item 2 is absent.
            Assert.Equal({"1 Trail Shoes x2", "3 Water Bottle x4", "4 Tent x1", "5 Compass x2"}, _
                items.Select(Function(r) String.Format("{0} {1} x{2}", r("ItemNum"), r("ItemName"), r("Qty"))))
            Assert.Equal(249.99D, items(2)("Price"))
        End Using
    End Sub

    <Fact>
    Public Sub CallDynTTBeforePrepareInputShowsAnEmptyItemTable()
        Using form As Form = MainForm(GetType(DynamicTT.Form1).Assembly)
            ' With no input prepared, the call still returns an Item table, with no rows.
            ClickFrom(form, "myGrid2", "Btn_Output")
            Assert.Empty(Rows(form, "myGrid2"))
        End Using
    End Sub

End Class
