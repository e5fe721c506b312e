<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPanel1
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

    'The main designer variable.
    Private components As System.ComponentModel.IContainer

    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblResize = New System.Windows.Forms.Label
        Me.lblData = New System.Windows.Forms.Label
        Me.lblOra = New System.Windows.Forms.Label
        Me.pic1 = New System.Windows.Forms.PictureBox
        Me.BW_Salva = New System.ComponentModel.BackgroundWorker
        Me.Timer_Salva = New System.Timers.Timer
        Me.txtTesto = New System.Windows.Forms.TextBox
        CType(Me.pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Timer_Salva, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblResize
        '
        Me.lblResize.Cursor = System.Windows.Forms.Cursors.SizeNWSE
        Me.lblResize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblResize.Location = New System.Drawing.Point(245, 161)
        Me.lblResize.Name = "lblResize"
        Me.lblResize.Size = New System.Drawing.Size(13, 13)
        Me.lblResize.TabIndex = 0
        '
        'lblData
        '
        Me.lblData.AutoSize = True
        Me.lblData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData.ForeColor = System.Drawing.Color.Maroon
        Me.lblData.Location = New System.Drawing.Point(12, 153)
        Me.lblData.MinimumSize = New System.Drawing.Size(0, 17)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(33, 17)
        Me.lblData.TabIndex = 2
        Me.lblData.Text = "Data"
        '
        'lblOra
        '
        Me.lblOra.AutoSize = True
        Me.lblOra.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOra.ForeColor = System.Drawing.Color.Maroon
        Me.lblOra.Location = New System.Drawing.Point(196, 154)
        Me.lblOra.MinimumSize = New System.Drawing.Size(0, 17)
        Me.lblOra.Name = "lblOra"
        Me.lblOra.Size = New System.Drawing.Size(27, 17)
        Me.lblOra.TabIndex = 3
        Me.lblOra.Text = "Ora"
        '
        'pic1
        '
        Me.pic1.Location = New System.Drawing.Point(3, 3)
        Me.pic1.Name = "pic1"
        Me.pic1.Size = New System.Drawing.Size(13, 13)
        Me.pic1.TabIndex = 5
        Me.pic1.TabStop = False
        '
        'BW_Salva
        '
        '
        'Timer_Salva
        '
        Me.Timer_Salva.AutoReset = False
        Me.Timer_Salva.Interval = 5000
        Me.Timer_Salva.SynchronizingObject = Me
        '
        'txtTesto
        '
        Me.txtTesto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTesto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTesto.Location = New System.Drawing.Point(24, 24)
        Me.txtTesto.Multiline = True
        Me.txtTesto.Name = "txtTesto"
        Me.txtTesto.Size = New System.Drawing.Size(212, 116)
        Me.txtTesto.TabIndex = 1
        Me.txtTesto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FrmPanel1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.ClientSize = New System.Drawing.Size(259, 175)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblOra)
        Me.Controls.Add(Me.lblResize)
        Me.Controls.Add(Me.pic1)
        Me.Controls.Add(Me.txtTesto)
        Me.Controls.Add(Me.lblData)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPanel"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nota Adesiva"
        Me.TopMost = True
        CType(Me.pic1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Timer_Salva, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblResize As System.Windows.Forms.Label
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents lblOra As System.Windows.Forms.Label
    Friend WithEvents pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents BW_Salva As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer_Salva As System.Timers.Timer
    Friend WithEvents txtTesto As System.Windows.Forms.TextBox
End Class
