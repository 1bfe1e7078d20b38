Namespace Shell
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShellPanel
    Inherits NavHandler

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
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'headerBar
        '
        Me.headerBar.Location = New System.Drawing.Point(0, 0)
        Me.headerBar.Size = New System.Drawing.Size(905, 18)
        '
        'ShellPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Name = App.Resources.EncodedStringTable.ReadTextAt5316Len18()
        Me.Size = New System.Drawing.Size(905, 621)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
