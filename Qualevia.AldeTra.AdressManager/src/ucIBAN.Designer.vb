<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucIBAN
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnIBAN = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnIBANPruef = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnIBAN
        '
        Me.btnIBAN.Image = My.Resources.Resources.Calculator_IBAN3
        Me.btnIBAN.Location = New System.Drawing.Point(0, 0)
        Me.btnIBAN.Name = "btnIBAN"
        Me.btnIBAN.Size = New System.Drawing.Size(21, 22)
        Me.btnIBAN.TabIndex = 17
        Me.btnIBAN.UseVisualStyleBackColor = True
        '
        'btnIBANPruef
        '
        Me.btnIBANPruef.Image = My.Resources.Resources.GroupFormulaAuditing
        Me.btnIBANPruef.Location = New System.Drawing.Point(0, 0)
        Me.btnIBANPruef.Name = "btnIBANPruef"
        Me.btnIBANPruef.Size = New System.Drawing.Size(21, 22)
        Me.btnIBANPruef.TabIndex = 18
        Me.btnIBANPruef.UseVisualStyleBackColor = True
        Me.btnIBANPruef.Visible = False
        '
        'ucIBAN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnIBANPruef)
        Me.Controls.Add(Me.btnIBAN)
        Me.Name = "ucIBAN"
        Me.Size = New System.Drawing.Size(22, 23)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnIBAN As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnIBANPruef As System.Windows.Forms.Button

End Class
