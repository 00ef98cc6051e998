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
        Me.SuspendLayout()
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ResumeLayout(False)

    End Sub

    Private List1 As System.Windows.Forms.ListBox
    Private Text1 As System.Windows.Forms.TextBox
    Private Text2 As System.Windows.Forms.TextBox
    Private Text3 As System.Windows.Forms.TextBox
    Private Text4 As System.Windows.Forms.TextBox
    Private Text5 As System.Windows.Forms.TextBox
    Private Text6(14) As System.Windows.Forms.TextBox
    Private WithEvents Command1 As System.Windows.Forms.Button
    Private WithEvents Command2 As System.Windows.Forms.Button
    Private WithEvents Command3 As System.Windows.Forms.Button
    Private WithEvents Command4 As System.Windows.Forms.Button
    Private WithEvents Command5 As System.Windows.Forms.Button
    Private WithEvents Command6 As System.Windows.Forms.Button
    Private WithEvents Command7 As System.Windows.Forms.Button
    Private Label1 As System.Windows.Forms.Label
    Private Label2 As System.Windows.Forms.Label
    Private Label3 As System.Windows.Forms.Label
    Private Label4 As System.Windows.Forms.Label
    Private Label5 As System.Windows.Forms.Label
    Private Frame1 As System.Windows.Forms.GroupBox
    Private Frame2 As System.Windows.Forms.GroupBox
    Private Frame3 As System.Windows.Forms.GroupBox

End Class
