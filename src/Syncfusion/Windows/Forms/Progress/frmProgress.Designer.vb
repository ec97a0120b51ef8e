Namespace Syncfusion.Windows.Forms.Progress
Partial Class frmProgress
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProgress))
        Me.circularProgress1 = New System.Windows.Forms.PictureBox
        CType(Me.circularProgress1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'circularProgress1
        '
        Me.circularProgress1.Cursor = System.Windows.Forms.Cursors.Default
        Me.circularProgress1.Image = CType(resources.GetObject("circularProgress1.Image"), System.Drawing.Image)
        Me.circularProgress1.Location = New System.Drawing.Point(82, 115)
        Me.circularProgress1.Name = "circularProgress1"
        Me.circularProgress1.Size = New System.Drawing.Size(256, 256)
        Me.circularProgress1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.circularProgress1.TabIndex = 0
        Me.circularProgress1.TabStop = False
        '
        'frmProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(426, 440)
        Me.Controls.Add(Me.circularProgress1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmProgress"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.circularProgress1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private circularProgress1 As System.Windows.Forms.PictureBox
End Class
End Namespace
