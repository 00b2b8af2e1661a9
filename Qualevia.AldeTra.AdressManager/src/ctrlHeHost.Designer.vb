<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlHeHost
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrlHeHost))
        Me.briteRo = New AxbpHE.Axbp_HE()
        CType(Me.briteRo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'briteRo
        '
        Me.briteRo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.briteRo.Enabled = True
        Me.briteRo.Location = New System.Drawing.Point(0, 0)
        Me.briteRo.Name = "briteRo"
        Me.briteRo.OcxState = CType(resources.GetObject("briteRo.OcxState"), System.Windows.Forms.AxHost.State)
        Me.briteRo.Size = New System.Drawing.Size(288, 330)
        Me.briteRo.TabIndex = 12
        '
        'ctrlHeHost
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.briteRo)
        Me.Name = "ctrlHeHost"
        Me.Size = New System.Drawing.Size(288, 330)
        CType(Me.briteRo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents briteRo As AxbpHE.Axbp_HE

End Class
