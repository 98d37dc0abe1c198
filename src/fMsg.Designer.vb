<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class fMsg
    Inherits System.Windows.Forms.Form
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public WithEvents lblCaption1 As System.Windows.Forms.Label
    Public WithEvents lblCaption2 As System.Windows.Forms.Label
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblCaption1 = New System.Windows.Forms.Label
        Me.lblCaption2 = New System.Windows.Forms.Label
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.Text = "Printing"
        Me.ClientSize = New System.Drawing.Size(300, 118)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "3024"
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.ControlBox = False
        Me.Name = "fMsg"
        ' Labels take their text from Tag in LoadResStrings; ShowProgressForm replaces it.
        Me.lblCaption1.Location = New System.Drawing.Point(12, 10)
        Me.lblCaption1.Size = New System.Drawing.Size(276, 17)
        Me.lblCaption1.TabIndex = 0
        Me.lblCaption1.Tag = "3024"
        Me.lblCaption1.Name = "lblCaption1"
        Me.lblCaption2.Location = New System.Drawing.Point(12, 30)
        Me.lblCaption2.Size = New System.Drawing.Size(276, 17)
        Me.lblCaption2.TabIndex = 1
        Me.lblCaption2.Tag = "3024"
        Me.lblCaption2.Name = "lblCaption2"
        Me.ProgressBar.Location = New System.Drawing.Point(12, 52)
        Me.ProgressBar.Size = New System.Drawing.Size(276, 20)
        Me.ProgressBar.TabIndex = 2
        Me.ProgressBar.Name = "ProgressBar"
        Me.cmdCancel.Location = New System.Drawing.Point(212, 82)
        Me.cmdCancel.Size = New System.Drawing.Size(76, 25)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Tag = "3025"
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.Name = "cmdCancel"
        Me.Controls.Add(Me.lblCaption1)
        Me.Controls.Add(Me.lblCaption2)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.cmdCancel)
        Me.ResumeLayout(False)
    End Sub
End Class
