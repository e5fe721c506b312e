<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmColor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmColor))
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnColor1 = New System.Windows.Forms.Button
        Me.btnColor2 = New System.Windows.Forms.Button
        Me.btnColor3 = New System.Windows.Forms.Button
        Me.btnColor4 = New System.Windows.Forms.Button
        Me.btnColor5 = New System.Windows.Forms.Button
        Me.btnColor6 = New System.Windows.Forms.Button
        Me.btnColor7 = New System.Windows.Forms.Button
        Me.btnColor8 = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'btnColor1
        '
        resources.ApplyResources(Me.btnColor1, "btnColor1")
        Me.btnColor1.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.btnColor1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColor1.Name = "btnColor1"
        Me.btnColor1.UseVisualStyleBackColor = False
        '
        'btnColor2
        '
        resources.ApplyResources(Me.btnColor2, "btnColor2")
        Me.btnColor2.BackColor = System.Drawing.Color.Khaki
        Me.btnColor2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColor2.Name = "btnColor2"
        Me.btnColor2.UseVisualStyleBackColor = False
        '
        'btnColor3
        '
        resources.ApplyResources(Me.btnColor3, "btnColor3")
        Me.btnColor3.BackColor = System.Drawing.Color.LightPink
        Me.btnColor3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColor3.Name = "btnColor3"
        Me.btnColor3.UseVisualStyleBackColor = False
        '
        'btnColor4
        '
        resources.ApplyResources(Me.btnColor4, "btnColor4")
        Me.btnColor4.BackColor = System.Drawing.Color.PeachPuff
        Me.btnColor4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColor4.Name = "btnColor4"
        Me.btnColor4.UseVisualStyleBackColor = False
        '
        'btnColor5
        '
        resources.ApplyResources(Me.btnColor5, "btnColor5")
        Me.btnColor5.BackColor = System.Drawing.Color.PaleGreen
        Me.btnColor5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColor5.Name = "btnColor5"
        Me.btnColor5.UseVisualStyleBackColor = False
        '
        'btnColor6
        '
        resources.ApplyResources(Me.btnColor6, "btnColor6")
        Me.btnColor6.BackColor = System.Drawing.Color.LightSkyBlue
        Me.btnColor6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColor6.Name = "btnColor6"
        Me.btnColor6.UseVisualStyleBackColor = False
        '
        'btnColor7
        '
        resources.ApplyResources(Me.btnColor7, "btnColor7")
        Me.btnColor7.BackColor = System.Drawing.Color.Plum
        Me.btnColor7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColor7.Name = "btnColor7"
        Me.btnColor7.UseVisualStyleBackColor = False
        '
        'btnColor8
        '
        resources.ApplyResources(Me.btnColor8, "btnColor8")
        Me.btnColor8.BackColor = System.Drawing.Color.White
        Me.btnColor8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColor8.Name = "btnColor8"
        Me.btnColor8.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.BackColor = System.Drawing.Color.Gainsboro
        Me.btnClose.Name = "btnClose"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'FrmColor
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.btnClose
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnColor1)
        Me.Controls.Add(Me.btnColor2)
        Me.Controls.Add(Me.btnColor3)
        Me.Controls.Add(Me.btnColor4)
        Me.Controls.Add(Me.btnColor5)
        Me.Controls.Add(Me.btnColor6)
        Me.Controls.Add(Me.btnColor7)
        Me.Controls.Add(Me.btnColor8)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmColor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnColor1 As System.Windows.Forms.Button
    Friend WithEvents btnColor2 As System.Windows.Forms.Button
    Friend WithEvents btnColor3 As System.Windows.Forms.Button
    Friend WithEvents btnColor4 As System.Windows.Forms.Button
    Friend WithEvents btnColor5 As System.Windows.Forms.Button
    Friend WithEvents btnColor6 As System.Windows.Forms.Button
    Friend WithEvents btnColor7 As System.Windows.Forms.Button
    Friend WithEvents btnColor8 As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
