<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSounds
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSounds))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.optSnd1 = New System.Windows.Forms.RadioButton()
        Me.OptSnd4 = New System.Windows.Forms.RadioButton()
        Me.btnTestSound = New System.Windows.Forms.Button()
        Me.OptSnd3 = New System.Windows.Forms.RadioButton()
        Me.optSnd2 = New System.Windows.Forms.RadioButton()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.optPlay1 = New System.Windows.Forms.RadioButton()
        Me.optPlay2 = New System.Windows.Forms.RadioButton()
        Me.chkPlaySound = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.optSnd1)
        Me.Panel1.Controls.Add(Me.OptSnd4)
        Me.Panel1.Controls.Add(Me.btnTestSound)
        Me.Panel1.Controls.Add(Me.OptSnd3)
        Me.Panel1.Controls.Add(Me.optSnd2)
        Me.Panel1.Controls.Add(Me.Label45)
        Me.Panel1.ForeColor = System.Drawing.Color.Black
        Me.Panel1.Name = "Panel1"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label15.Name = "Label15"
        '
        'optSnd1
        '
        resources.ApplyResources(Me.optSnd1, "optSnd1")
        Me.optSnd1.Name = "optSnd1"
        Me.optSnd1.TabStop = True
        Me.optSnd1.UseVisualStyleBackColor = True
        '
        'OptSnd4
        '
        resources.ApplyResources(Me.OptSnd4, "OptSnd4")
        Me.OptSnd4.Name = "OptSnd4"
        Me.OptSnd4.TabStop = True
        Me.OptSnd4.UseVisualStyleBackColor = True
        '
        'btnTestSound
        '
        resources.ApplyResources(Me.btnTestSound, "btnTestSound")
        Me.btnTestSound.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTestSound.Name = "btnTestSound"
        Me.btnTestSound.UseVisualStyleBackColor = False
        '
        'OptSnd3
        '
        resources.ApplyResources(Me.OptSnd3, "OptSnd3")
        Me.OptSnd3.Name = "OptSnd3"
        Me.OptSnd3.TabStop = True
        Me.OptSnd3.UseVisualStyleBackColor = True
        '
        'optSnd2
        '
        resources.ApplyResources(Me.optSnd2, "optSnd2")
        Me.optSnd2.Name = "optSnd2"
        Me.optSnd2.TabStop = True
        Me.optSnd2.UseVisualStyleBackColor = True
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.BackColor = System.Drawing.Color.SteelBlue
        Me.Label45.ForeColor = System.Drawing.Color.White
        Me.Label45.Name = "Label45"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.optPlay1)
        Me.Panel2.Controls.Add(Me.optPlay2)
        Me.Panel2.Controls.Add(Me.chkPlaySound)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.ForeColor = System.Drawing.Color.Black
        Me.Panel2.Name = "Panel2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label1.Name = "Label1"
        '
        'optPlay1
        '
        resources.ApplyResources(Me.optPlay1, "optPlay1")
        Me.optPlay1.Name = "optPlay1"
        Me.optPlay1.TabStop = True
        Me.optPlay1.UseVisualStyleBackColor = True
        '
        'optPlay2
        '
        resources.ApplyResources(Me.optPlay2, "optPlay2")
        Me.optPlay2.Name = "optPlay2"
        Me.optPlay2.TabStop = True
        Me.optPlay2.UseVisualStyleBackColor = True
        '
        'chkPlaySound
        '
        resources.ApplyResources(Me.chkPlaySound, "chkPlaySound")
        Me.chkPlaySound.Name = "chkPlaySound"
        Me.chkPlaySound.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.SteelBlue
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Name = "Label2"
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.BackColor = System.Drawing.Color.Gainsboro
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.BackColor = System.Drawing.Color.Gainsboro
        Me.btnOk.Name = "btnOk"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnAnnulla
        '
        resources.ApplyResources(Me.btnAnnulla, "btnAnnulla")
        Me.btnAnnulla.BackColor = System.Drawing.Color.Gainsboro
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.UseVisualStyleBackColor = False
        '
        'FrmSounds
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSounds"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents optSnd1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptSnd4 As System.Windows.Forms.RadioButton
    Friend WithEvents btnTestSound As System.Windows.Forms.Button
    Friend WithEvents OptSnd3 As System.Windows.Forms.RadioButton
    Friend WithEvents optSnd2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkPlaySound As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents optPlay1 As System.Windows.Forms.RadioButton
    Friend WithEvents optPlay2 As System.Windows.Forms.RadioButton
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
