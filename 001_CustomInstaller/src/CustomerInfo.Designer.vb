<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerInfo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomerInfo))
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtSerial4 = New System.Windows.Forms.TextBox()
        Me.TxtSerial3 = New System.Windows.Forms.TextBox()
        Me.TxtSerial2 = New System.Windows.Forms.TextBox()
        Me.TxtSerial1 = New System.Windows.Forms.TextBox()
        Me.TxtComapny = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtCustomerName = New System.Windows.Forms.TextBox()
        Me.BtnOk = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'BtnCancel
        '
        Me.BtnCancel.Location = New System.Drawing.Point(337, 149)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(72, 37)
        Me.BtnCancel.TabIndex = 19
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(134, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(183, 20)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Customer Information"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Customer Company"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Customer Name"
        '
        'TxtSerial4
        '
        Me.TxtSerial4.Location = New System.Drawing.Point(300, 112)
        Me.TxtSerial4.MaxLength = 3
        Me.TxtSerial4.Name = "TxtSerial4"
        Me.TxtSerial4.Size = New System.Drawing.Size(108, 20)
        Me.TxtSerial4.TabIndex = 17
        '
        'TxtSerial3
        '
        Me.TxtSerial3.Location = New System.Drawing.Point(252, 112)
        Me.TxtSerial3.MaxLength = 2
        Me.TxtSerial3.Name = "TxtSerial3"
        Me.TxtSerial3.Size = New System.Drawing.Size(42, 20)
        Me.TxtSerial3.TabIndex = 16
        '
        'TxtSerial2
        '
        Me.TxtSerial2.Location = New System.Drawing.Point(204, 112)
        Me.TxtSerial2.MaxLength = 2
        Me.TxtSerial2.Name = "TxtSerial2"
        Me.TxtSerial2.Size = New System.Drawing.Size(42, 20)
        Me.TxtSerial2.TabIndex = 15
        '
        'TxtSerial1
        '
        Me.TxtSerial1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtSerial1.Location = New System.Drawing.Point(156, 112)
        Me.TxtSerial1.MaxLength = 2
        Me.TxtSerial1.Name = "TxtSerial1"
        Me.TxtSerial1.Size = New System.Drawing.Size(42, 20)
        Me.TxtSerial1.TabIndex = 14
        '
        'TxtComapny
        '
        Me.TxtComapny.Location = New System.Drawing.Point(156, 78)
        Me.TxtComapny.Name = "TxtComapny"
        Me.TxtComapny.Size = New System.Drawing.Size(253, 20)
        Me.TxtComapny.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 118)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Serial Number"
        '
        'TxtCustomerName
        '
        Me.TxtCustomerName.Location = New System.Drawing.Point(156, 52)
        Me.TxtCustomerName.Name = "TxtCustomerName"
        Me.TxtCustomerName.Size = New System.Drawing.Size(253, 20)
        Me.TxtCustomerName.TabIndex = 11
        '
        'BtnOk
        '
        Me.BtnOk.Location = New System.Drawing.Point(259, 149)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(72, 37)
        Me.BtnOk.TabIndex = 18
        Me.BtnOk.Text = "Ok"
        Me.BtnOk.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 10000
        '
        'CustomerInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(420, 200)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtSerial4)
        Me.Controls.Add(Me.TxtSerial3)
        Me.Controls.Add(Me.TxtSerial2)
        Me.Controls.Add(Me.TxtSerial1)
        Me.Controls.Add(Me.TxtComapny)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtCustomerName)
        Me.Controls.Add(Me.BtnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CustomerInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SyncQuick Customer Information"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtSerial4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtSerial3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtSerial2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtSerial1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtComapny As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtCustomerName As System.Windows.Forms.TextBox
    Friend WithEvents BtnOk As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
