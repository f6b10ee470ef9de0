<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDemo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.label3 = New System.Windows.Forms.Label()
        Me.txtLocationAdvanced = New System.Windows.Forms.TextBox()
        Me.txtLocationSimple = New System.Windows.Forms.TextBox()
        Me.label1 = New System.Windows.Forms.Label()
        Me.btnCreateAdvanced = New System.Windows.Forms.Button()
        Me.btnCreateSimple = New System.Windows.Forms.Button()
        Me.txtLocationRowTemplate = New System.Windows.Forms.TextBox()
        Me.btnCreateRowTemplate = New System.Windows.Forms.Button()
        Me.SuspendLayout
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(13, 159)
        Me.txtStatus.Multiline = true
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStatus.Size = New System.Drawing.Size(423, 101)
        Me.txtStatus.TabIndex = 4
        '
        'label3
        '
        Me.label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.label3.Location = New System.Drawing.Point(10, 142)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(182, 23)
        Me.label3.TabIndex = 16
        Me.label3.Text = "Status"
        '
        'txtLocationAdvanced
        '
        Me.txtLocationAdvanced.Location = New System.Drawing.Point(161, 65)
        Me.txtLocationAdvanced.Name = "txtLocationAdvanced"
        Me.txtLocationAdvanced.Size = New System.Drawing.Size(275, 20)
        Me.txtLocationAdvanced.TabIndex = 1
        Me.txtLocationAdvanced.Text = "C:\Temp\Advanced.pdf"
        '
        'txtLocationSimple
        '
        Me.txtLocationSimple.Location = New System.Drawing.Point(161, 95)
        Me.txtLocationSimple.Name = "txtLocationSimple"
        Me.txtLocationSimple.Size = New System.Drawing.Size(275, 20)
        Me.txtLocationSimple.TabIndex = 3
        Me.txtLocationSimple.Text = "C:\Temp\Simple.pdf"
        '
        'label1
        '
        Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.label1.Location = New System.Drawing.Point(158, 9)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(182, 23)
        Me.label1.TabIndex = 13
        Me.label1.Text = "Target File Location"
        '
        'btnCreateAdvanced
        '
        Me.btnCreateAdvanced.Location = New System.Drawing.Point(13, 62)
        Me.btnCreateAdvanced.Name = "btnCreateAdvanced"
        Me.btnCreateAdvanced.Size = New System.Drawing.Size(128, 24)
        Me.btnCreateAdvanced.TabIndex = 0
        Me.btnCreateAdvanced.Text = "Create Advanced PDF"
        Me.btnCreateAdvanced.UseVisualStyleBackColor = true
        '
        'btnCreateSimple
        '
        Me.btnCreateSimple.Location = New System.Drawing.Point(13, 92)
        Me.btnCreateSimple.Name = "btnCreateSimple"
        Me.btnCreateSimple.Size = New System.Drawing.Size(128, 24)
        Me.btnCreateSimple.TabIndex = 2
        Me.btnCreateSimple.Text = "Create Simple PDF"
        Me.btnCreateSimple.UseVisualStyleBackColor = true
        '
        'txtLocationRowTemplate
        '
        Me.txtLocationRowTemplate.Location = New System.Drawing.Point(161, 35)
        Me.txtLocationRowTemplate.Name = "txtLocationRowTemplate"
        Me.txtLocationRowTemplate.Size = New System.Drawing.Size(275, 20)
        Me.txtLocationRowTemplate.TabIndex = 18
        Me.txtLocationRowTemplate.Text = "C:\Temp\RowTemplate.pdf"
        '
        'btnCreateRowTemplate
        '
        Me.btnCreateRowTemplate.Location = New System.Drawing.Point(13, 32)
        Me.btnCreateRowTemplate.Name = "btnCreateRowTemplate"
        Me.btnCreateRowTemplate.Size = New System.Drawing.Size(128, 24)
        Me.btnCreateRowTemplate.TabIndex = 17
        Me.btnCreateRowTemplate.Text = "Create Row Template PDF"
        Me.btnCreateRowTemplate.UseVisualStyleBackColor = true
        '
        'frmDemo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(448, 272)
        Me.Controls.Add(Me.txtLocationRowTemplate)
        Me.Controls.Add(Me.btnCreateRowTemplate)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.txtLocationAdvanced)
        Me.Controls.Add(Me.txtLocationSimple)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.btnCreateAdvanced)
        Me.Controls.Add(Me.btnCreateSimple)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = false
        Me.Name = "frmDemo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Windows Form Demo VB.NET"
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Private WithEvents txtStatus As System.Windows.Forms.TextBox
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents txtLocationAdvanced As System.Windows.Forms.TextBox
    Private WithEvents txtLocationSimple As System.Windows.Forms.TextBox
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents btnCreateAdvanced As System.Windows.Forms.Button
    Private WithEvents btnCreateSimple As System.Windows.Forms.Button
    Private WithEvents txtLocationRowTemplate As System.Windows.Forms.TextBox
    Private WithEvents btnCreateRowTemplate As System.Windows.Forms.Button

End Class
