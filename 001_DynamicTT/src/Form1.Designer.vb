Partial Class Form1
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents Btn_Input As System.Windows.Forms.Button
    Friend WithEvents Btn_Output As System.Windows.Forms.Button
    Friend WithEvents myGrid2 As System.Windows.Forms.DataGrid
    Friend WithEvents myGrid As System.Windows.Forms.DataGrid
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Btn_Input = New System.Windows.Forms.Button
        Me.Btn_Output = New System.Windows.Forms.Button
        Me.myGrid2 = New System.Windows.Forms.DataGrid
        Me.myGrid = New System.Windows.Forms.DataGrid
        CType(Me.myGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.myGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_Input
        '
        Me.Btn_Input.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Input.Location = New System.Drawing.Point(16, 64)
        Me.Btn_Input.Name = "Btn_Input"
        Me.Btn_Input.Size = New System.Drawing.Size(128, 52)
        Me.Btn_Input.TabIndex = 25
        Me.Btn_Input.Text = "Prepare Input for DynTT"
        '
        'Btn_Output
        '
        Me.Btn_Output.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Output.Location = New System.Drawing.Point(16, 223)
        Me.Btn_Output.Name = "Btn_Output"
        Me.Btn_Output.Size = New System.Drawing.Size(128, 52)
        Me.Btn_Output.TabIndex = 26
        Me.Btn_Output.Text = "Call DynTT and Process Output"
        '
        'myGrid2
        '
        Me.myGrid2.CaptionText = "Output from DynTT"
        Me.myGrid2.DataMember = ""
        Me.myGrid2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.myGrid2.Location = New System.Drawing.Point(184, 192)
        Me.myGrid2.Name = "myGrid2"
        Me.myGrid2.Size = New System.Drawing.Size(216, 152)
        Me.myGrid2.TabIndex = 22
        '
        'myGrid
        '
        Me.myGrid.CaptionText = "Input for DynTT"
        Me.myGrid.DataMember = ""
        Me.myGrid.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.myGrid.Location = New System.Drawing.Point(184, 16)
        Me.myGrid.Name = "myGrid"
        Me.myGrid.Size = New System.Drawing.Size(216, 152)
        Me.myGrid.TabIndex = 20
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(464, 365)
        Me.Controls.Add(Me.Btn_Output)
        Me.Controls.Add(Me.Btn_Input)
        Me.Controls.Add(Me.myGrid2)
        Me.Controls.Add(Me.myGrid)
        Me.Name = "Form1"
        Me.Text = "OE Weservice -  Dynamic TEMP-TABLEs"
        CType(Me.myGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.myGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
