<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfo
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfo))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnInfo = New System.Windows.Forms.Button()
        Me.PnlDonate = New System.Windows.Forms.Panel()
        Me.lblDonate = New System.Windows.Forms.Label()
        Me.PicBoxDonate = New System.Windows.Forms.PictureBox()
        Me.btnFolders = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlDonate.SuspendLayout()
        CType(Me.PicBoxDonate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.BackColor = System.Drawing.Color.Gainsboro
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Name = "btnClose"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'btnInfo
        '
        resources.ApplyResources(Me.btnInfo, "btnInfo")
        Me.btnInfo.BackColor = System.Drawing.Color.Gainsboro
        Me.btnInfo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.UseVisualStyleBackColor = False
        '
        'PnlDonate
        '
        resources.ApplyResources(Me.PnlDonate, "PnlDonate")
        Me.PnlDonate.BackColor = System.Drawing.Color.Wheat
        Me.PnlDonate.Controls.Add(Me.lblDonate)
        Me.PnlDonate.Controls.Add(Me.PicBoxDonate)
        Me.PnlDonate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PnlDonate.Name = "PnlDonate"
        '
        'lblDonate
        '
        resources.ApplyResources(Me.lblDonate, "lblDonate")
        Me.lblDonate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDonate.ForeColor = System.Drawing.Color.DimGray
        Me.lblDonate.Name = "lblDonate"
        '
        'PicBoxDonate
        '
        resources.ApplyResources(Me.PicBoxDonate, "PicBoxDonate")
        Me.PicBoxDonate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicBoxDonate.Image = Global.AlarmStickies2.My.Resources.Resources.PayPal
        Me.PicBoxDonate.Name = "PicBoxDonate"
        Me.PicBoxDonate.TabStop = False
        '
        'btnFolders
        '
        resources.ApplyResources(Me.btnFolders, "btnFolders")
        Me.btnFolders.BackColor = System.Drawing.Color.Gainsboro
        Me.btnFolders.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnFolders.Name = "btnFolders"
        Me.btnFolders.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'frmInfo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.btnClose
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnFolders)
        Me.Controls.Add(Me.PnlDonate)
        Me.Controls.Add(Me.btnInfo)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInfo"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlDonate.ResumeLayout(False)
        Me.PnlDonate.PerformLayout()
        CType(Me.PicBoxDonate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnInfo As System.Windows.Forms.Button
    Friend WithEvents PnlDonate As System.Windows.Forms.Panel
    Friend WithEvents lblDonate As System.Windows.Forms.Label
    Friend WithEvents PicBoxDonate As System.Windows.Forms.PictureBox
    Friend WithEvents btnFolders As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
