''' <summary>
''' Opens each program's main form as its startup does and checks the captions, the default URL and
''' which controls start enabled, with no server call made. It also checks that both connection
''' icons have images, and that the disconnected one is 32 by 32.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Form1OpensWithTwoButtonsAndTwoGrids()
        Using form As Form = MainForm(GetType(DynamicTT.Form1).Assembly)
            Assert.IsType(Of DynamicTT.Form1)(form)
            Assert.Equal("Prepare Input for DynTT", Find(Of Button)(form, "Btn_Input").Text)
            Assert.Equal("Call DynTT and Process Output", Find(Of Button)(form, "Btn_Output").Text)
            Assert.Equal("Input for DynTT", Find(Of DataGrid)(form, "myGrid").CaptionText)
            Assert.Equal("Output from DynTT", Find(Of DataGrid)(form, "myGrid2").CaptionText)
        End Using
    End Sub

    <Fact>
    Public Sub WSTKMainOpensDisconnectedWithItsIcons()
        Using form As Form = MainForm(GetType(Demo.WSTKMain).Assembly)
            Assert.IsType(Of Demo.WSTKMain)(form)
            Assert.Equal("http://localhost:8080/wsa/wsa1", Find(Of TextBox)(form, "txtURL").Text)
            Assert.True(Find(Of Button)(form, "btnConnect").Enabled)
            Assert.False(Find(Of Button)(form, "btnDisconnect").Enabled)
            Assert.False(Find(Of GroupBox)(form, "grpCustByNum").Enabled)
            Assert.False(Find(Of GroupBox)(form, "grpCustByName").Enabled)
            Assert.Equal(New Drawing.Size(32, 32), Find(Of PictureBox)(form, "icoDisconnected").Image.Size)
            Assert.NotNull(Find(Of PictureBox)(form, "icoConnected").Image)
        End Using
    End Sub

End Class
