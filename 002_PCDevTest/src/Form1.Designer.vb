<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.ExportPdf = New System.Windows.Forms.Button()
        Me.ConnectPublishCenter = New System.Windows.Forms.Button()
        Me.AddDrawing = New System.Windows.Forms.Button()
        Me.newTask = New System.Windows.Forms.Button()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.closeTask = New System.Windows.Forms.Button()
        Me.DisConnectPulishCenter = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ExportPdf
        '
        Me.ExportPdf.Location = New System.Drawing.Point(54, 129)
        Me.ExportPdf.Name = "ExportPdf"
        Me.ExportPdf.Size = New System.Drawing.Size(86, 23)
        Me.ExportPdf.TabIndex = 0
        Me.ExportPdf.Text = "输出PDF"
        Me.ExportPdf.UseVisualStyleBackColor = True
        '
        'ConnectPublishCenter
        '
        Me.ConnectPublishCenter.Location = New System.Drawing.Point(54, 12)
        Me.ConnectPublishCenter.Name = "ConnectPublishCenter"
        Me.ConnectPublishCenter.Size = New System.Drawing.Size(86, 23)
        Me.ConnectPublishCenter.TabIndex = 1
        Me.ConnectPublishCenter.Text = "连接发布中心"
        Me.ConnectPublishCenter.UseVisualStyleBackColor = True
        '
        'AddDrawing
        '
        Me.AddDrawing.Location = New System.Drawing.Point(54, 89)
        Me.AddDrawing.Name = "AddDrawing"
        Me.AddDrawing.Size = New System.Drawing.Size(86, 23)
        Me.AddDrawing.TabIndex = 2
        Me.AddDrawing.Text = "添加图纸"
        Me.AddDrawing.UseVisualStyleBackColor = True
        '
        'newTask
        '
        Me.newTask.Location = New System.Drawing.Point(54, 51)
        Me.newTask.Name = "newTask"
        Me.newTask.Size = New System.Drawing.Size(86, 23)
        Me.newTask.TabIndex = 3
        Me.newTask.Text = "新建任务"
        Me.newTask.UseVisualStyleBackColor = True
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        Me.OpenFileDialog.Filter = "All PublishCenter drawings|*.dwg;*.pdf;*.plt;*.dxf"
        '
        'closeTask
        '
        Me.closeTask.Location = New System.Drawing.Point(54, 167)
        Me.closeTask.Name = "closeTask"
        Me.closeTask.Size = New System.Drawing.Size(86, 23)
        Me.closeTask.TabIndex = 4
        Me.closeTask.Text = "关闭任务"
        Me.closeTask.UseVisualStyleBackColor = True
        '
        'DisConnectPulishCenter
        '
        Me.DisConnectPulishCenter.Location = New System.Drawing.Point(54, 205)
        Me.DisConnectPulishCenter.Name = "DisConnectPulishCenter"
        Me.DisConnectPulishCenter.Size = New System.Drawing.Size(86, 23)
        Me.DisConnectPulishCenter.TabIndex = 5
        Me.DisConnectPulishCenter.Text = "断开连接"
        Me.DisConnectPulishCenter.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 261)
        Me.Controls.Add(Me.DisConnectPulishCenter)
        Me.Controls.Add(Me.closeTask)
        Me.Controls.Add(Me.newTask)
        Me.Controls.Add(Me.AddDrawing)
        Me.Controls.Add(Me.ConnectPublishCenter)
        Me.Controls.Add(Me.ExportPdf)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ExportPdf As System.Windows.Forms.Button
    Friend WithEvents ConnectPublishCenter As System.Windows.Forms.Button
    Friend WithEvents AddDrawing As System.Windows.Forms.Button
    Friend WithEvents newTask As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents closeTask As System.Windows.Forms.Button
    Friend WithEvents DisConnectPulishCenter As System.Windows.Forms.Button

End Class
