<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SliderHS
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

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tmrRepeat = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'tmrRepeat
        '
        Me.tmrRepeat.Interval = 250
        '
        'SliderHS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.DoubleBuffered = True
        Me.Name = "SliderHS"
        Me.Size = New System.Drawing.Size(141, 17)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tmrRepeat As System.Windows.Forms.Timer

End Class
