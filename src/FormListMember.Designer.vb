<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormListMember
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ListBMember = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'ListBMember
        '
        Me.ListBMember.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBMember.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBMember.Name = "ListBMember"
        Me.ListBMember.TabIndex = 0
        '
        'FormListMember
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(240, 300)
        Me.Controls.Add(Me.ListBMember)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "FormListMember"
        Me.ShowInTaskbar = False
        Me.Text = "メンバー"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListBMember As System.Windows.Forms.ListBox
End Class
