Partial Public Class WSTKMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents btnDisconnect As System.Windows.Forms.Button
    Friend WithEvents txtCustNum As System.Windows.Forms.TextBox
    Friend WithEvents btnFindByNum As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCustName As System.Windows.Forms.Label
    Friend WithEvents icoDisconnected As System.Windows.Forms.PictureBox
    Friend WithEvents icoConnected As System.Windows.Forms.PictureBox
    Friend WithEvents lblCustNum As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCustName As System.Windows.Forms.TextBox
    Friend WithEvents btnFindByName As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grpCustByNum As System.Windows.Forms.GroupBox
    Friend WithEvents grpCustByName As System.Windows.Forms.GroupBox
    Friend WithEvents btnTotalDollars As System.Windows.Forms.Button
    Friend WithEvents btnTotalNum As System.Windows.Forms.Button
    Friend WithEvents btnDetails As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WSTKMain))
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.btnDisconnect = New System.Windows.Forms.Button()
        Me.grpCustByNum = New System.Windows.Forms.GroupBox()
        Me.btnDetails = New System.Windows.Forms.Button()
        Me.btnTotalNum = New System.Windows.Forms.Button()
        Me.lblCustName = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCustNum = New System.Windows.Forms.TextBox()
        Me.btnFindByNum = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnTotalDollars = New System.Windows.Forms.Button()
        Me.grpCustByName = New System.Windows.Forms.GroupBox()
        Me.lblCustNum = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCustName = New System.Windows.Forms.TextBox()
        Me.btnFindByName = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.icoDisconnected = New System.Windows.Forms.PictureBox()
        Me.icoConnected = New System.Windows.Forms.PictureBox()
        Me.txtURL = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grpCustByNum.SuspendLayout()
        Me.grpCustByName.SuspendLayout()
        CType(Me.icoDisconnected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icoConnected, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnConnect
        '
        Me.btnConnect.Location = New System.Drawing.Point(296, 28)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(75, 23)
        Me.btnConnect.TabIndex = 0
        Me.btnConnect.Text = "Connect"
        '
        'btnDisconnect
        '
        Me.btnDisconnect.Location = New System.Drawing.Point(384, 28)
        Me.btnDisconnect.Name = "btnDisconnect"
        Me.btnDisconnect.Size = New System.Drawing.Size(75, 23)
        Me.btnDisconnect.TabIndex = 1
        Me.btnDisconnect.Text = "Disconnect"
        '
        'grpCustByNum
        '
        Me.grpCustByNum.Controls.Add(Me.btnDetails)
        Me.grpCustByNum.Controls.Add(Me.btnTotalNum)
        Me.grpCustByNum.Controls.Add(Me.lblCustName)
        Me.grpCustByNum.Controls.Add(Me.Label1)
        Me.grpCustByNum.Controls.Add(Me.txtCustNum)
        Me.grpCustByNum.Controls.Add(Me.btnFindByNum)
        Me.grpCustByNum.Controls.Add(Me.Label2)
        Me.grpCustByNum.Controls.Add(Me.btnTotalDollars)
        Me.grpCustByNum.Enabled = False
        Me.grpCustByNum.Location = New System.Drawing.Point(8, 80)
        Me.grpCustByNum.Name = "grpCustByNum"
        Me.grpCustByNum.Size = New System.Drawing.Size(488, 88)
        Me.grpCustByNum.TabIndex = 2
        Me.grpCustByNum.TabStop = False
        Me.grpCustByNum.Text = "Find Customer By Number"
        '
        'btnDetails
        '
        Me.btnDetails.Enabled = False
        Me.btnDetails.Location = New System.Drawing.Point(416, 56)
        Me.btnDetails.Name = "btnDetails"
        Me.btnDetails.Size = New System.Drawing.Size(64, 23)
        Me.btnDetails.TabIndex = 14
        Me.btnDetails.Text = "Details"
        '
        'btnTotalNum
        '
        Me.btnTotalNum.Enabled = False
        Me.btnTotalNum.Location = New System.Drawing.Point(415, 22)
        Me.btnTotalNum.Name = "btnTotalNum"
        Me.btnTotalNum.Size = New System.Drawing.Size(64, 23)
        Me.btnTotalNum.TabIndex = 13
        Me.btnTotalNum.Text = "Total Num"
        '
        'lblCustName
        '
        Me.lblCustName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustName.Location = New System.Drawing.Point(136, 64)
        Me.lblCustName.Name = "lblCustName"
        Me.lblCustName.Size = New System.Drawing.Size(264, 16)
        Me.lblCustName.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Customer Number:"
        '
        'txtCustNum
        '
        Me.txtCustNum.Location = New System.Drawing.Point(136, 24)
        Me.txtCustNum.Name = "txtCustNum"
        Me.txtCustNum.Size = New System.Drawing.Size(100, 20)
        Me.txtCustNum.TabIndex = 5
        '
        'btnFindByNum
        '
        Me.btnFindByNum.Location = New System.Drawing.Point(248, 22)
        Me.btnFindByNum.Name = "btnFindByNum"
        Me.btnFindByNum.Size = New System.Drawing.Size(75, 23)
        Me.btnFindByNum.TabIndex = 6
        Me.btnFindByNum.Text = "Search"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Customer Name:"
        '
        'btnTotalDollars
        '
        Me.btnTotalDollars.Enabled = False
        Me.btnTotalDollars.Location = New System.Drawing.Point(337, 22)
        Me.btnTotalDollars.Name = "btnTotalDollars"
        Me.btnTotalDollars.Size = New System.Drawing.Size(64, 23)
        Me.btnTotalDollars.TabIndex = 12
        Me.btnTotalDollars.Text = "Total $$$"
        '
        'grpCustByName
        '
        Me.grpCustByName.Controls.Add(Me.lblCustNum)
        Me.grpCustByName.Controls.Add(Me.Label4)
        Me.grpCustByName.Controls.Add(Me.txtCustName)
        Me.grpCustByName.Controls.Add(Me.btnFindByName)
        Me.grpCustByName.Controls.Add(Me.Label5)
        Me.grpCustByName.Enabled = False
        Me.grpCustByName.Location = New System.Drawing.Point(8, 184)
        Me.grpCustByName.Name = "grpCustByName"
        Me.grpCustByName.Size = New System.Drawing.Size(488, 88)
        Me.grpCustByName.TabIndex = 3
        Me.grpCustByName.TabStop = False
        Me.grpCustByName.Text = "Find Customer By Name"
        '
        'lblCustNum
        '
        Me.lblCustNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustNum.Location = New System.Drawing.Point(132, 53)
        Me.lblCustNum.Name = "lblCustNum"
        Me.lblCustNum.Size = New System.Drawing.Size(148, 16)
        Me.lblCustNum.TabIndex = 13
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(20, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 16)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Customer Name:"
        '
        'txtCustName
        '
        Me.txtCustName.Location = New System.Drawing.Point(132, 21)
        Me.txtCustName.Name = "txtCustName"
        Me.txtCustName.Size = New System.Drawing.Size(252, 20)
        Me.txtCustName.TabIndex = 10
        '
        'btnFindByName
        '
        Me.btnFindByName.Location = New System.Drawing.Point(392, 19)
        Me.btnFindByName.Name = "btnFindByName"
        Me.btnFindByName.Size = New System.Drawing.Size(75, 23)
        Me.btnFindByName.TabIndex = 11
        Me.btnFindByName.Text = "Search"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(28, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 16)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Customer Number:"
        '
        'icoDisconnected
        '
        Me.icoDisconnected.Image = CType(resources.GetObject("icoDisconnected.Image"), System.Drawing.Image)
        Me.icoDisconnected.Location = New System.Drawing.Point(464, 20)
        Me.icoDisconnected.Name = "icoDisconnected"
        Me.icoDisconnected.Size = New System.Drawing.Size(32, 32)
        Me.icoDisconnected.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.icoDisconnected.TabIndex = 9
        Me.icoDisconnected.TabStop = False
        '
        'icoConnected
        '
        Me.icoConnected.Image = CType(resources.GetObject("icoConnected.Image"), System.Drawing.Image)
        Me.icoConnected.Location = New System.Drawing.Point(464, 20)
        Me.icoConnected.Name = "icoConnected"
        Me.icoConnected.Size = New System.Drawing.Size(32, 32)
        Me.icoConnected.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.icoConnected.TabIndex = 0
        Me.icoConnected.TabStop = False
        Me.icoConnected.Visible = False
        '
        'txtURL
        '
        Me.txtURL.Location = New System.Drawing.Point(64, 32)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(224, 20)
        Me.txtURL.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(0, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "WSA URL:"
        '
        'WSTKMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(512, 285)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.grpCustByName)
        Me.Controls.Add(Me.grpCustByNum)
        Me.Controls.Add(Me.btnDisconnect)
        Me.Controls.Add(Me.btnConnect)
        Me.Controls.Add(Me.icoDisconnected)
        Me.Controls.Add(Me.icoConnected)
        Me.Name = "WSTKMain"
        Me.Text = "OpenEdge Web Services Demo - OrderInfo"
        Me.grpCustByNum.ResumeLayout(False)
        Me.grpCustByNum.PerformLayout()
        Me.grpCustByName.ResumeLayout(False)
        Me.grpCustByName.PerformLayout()
        CType(Me.icoDisconnected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icoConnected, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
