Partial Public Class OrderDetails
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer. 
	'Do not modify it using the code editor.
	Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCustName As System.Windows.Forms.Label
    Friend WithEvents grdDetails As System.Windows.Forms.DataGrid
    Friend WithEvents btnClose As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblCustName = New System.Windows.Forms.Label
		Me.grdDetails = New System.Windows.Forms.DataGrid
		Me.btnClose = New System.Windows.Forms.Button
		CType(Me.grdDetails, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(96, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(56, 16)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Customer:"
		'
		'lblCustName
		'
		Me.lblCustName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCustName.Location = New System.Drawing.Point(160, 16)
		Me.lblCustName.Name = "lblCustName"
		Me.lblCustName.Size = New System.Drawing.Size(256, 16)
		Me.lblCustName.TabIndex = 1
		'
		'grdDetails
		'
		Me.grdDetails.DataMember = ""
		Me.grdDetails.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.grdDetails.Location = New System.Drawing.Point(8, 56)
		Me.grdDetails.Name = "grdDetails"
		Me.grdDetails.Size = New System.Drawing.Size(544, 184)
		Me.grdDetails.TabIndex = 2
		'
		'btnClose
		'
		Me.btnClose.Location = New System.Drawing.Point(243, 248)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.TabIndex = 3
		Me.btnClose.Text = "Close"
		'
		'OrderDetails
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(560, 301)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnClose, Me.grdDetails, Me.lblCustName, Me.Label1})
		Me.Name = "OrderDetails"
		Me.Text = "OrderDetails"
		CType(Me.grdDetails, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class
