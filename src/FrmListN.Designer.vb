<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmListN
    Inherits System.Windows.Forms.Form

    'Form omverride dispose per pulire l'elenco dei componenti.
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
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmListN))
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGrid1 = New System.Windows.Forms.DataGridView()
        Me.CT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.c4 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.VereDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataCompleta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGrid1
        '
        Me.DataGrid1.AllowUserToAddRows = False
        Me.DataGrid1.AllowUserToDeleteRows = False
        Me.DataGrid1.AllowUserToResizeColumns = False
        Me.DataGrid1.AllowUserToResizeRows = False
        Me.DataGrid1.BackgroundColor = System.Drawing.Color.Azure
        Me.DataGrid1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle13.Font = New System.Drawing.Font(ft(-1149338116), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGrid1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.DataGrid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGrid1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CT, Me.C2, Me.C3, Me.c4, Me.VereDate, Me.DataCompleta})
        resources.ApplyResources(Me.DataGrid1, ft(-1149340378))
        Me.DataGrid1.MultiSelect = False
        Me.DataGrid1.Name = ft(-1149340378)
        Me.DataGrid1.ReadOnly = True
        Me.DataGrid1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.DataGrid1.RowHeadersVisible = False
        DataGridViewCellStyle12.Font = New System.Drawing.Font(ft(-1149338116), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGrid1.RowsDefaultCellStyle = DataGridViewCellStyle12
        Me.DataGrid1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGrid1.ShowCellToolTips = False
        Me.DataGrid1.ShowEditingIcon = False
        '
        'CT
        '
        DataGridViewCellStyle14.Font = New System.Drawing.Font(ft(-1149338116), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CT.DefaultCellStyle = DataGridViewCellStyle14
        Me.CT.Frozen = True
        resources.ApplyResources(Me.CT, ft(-1149340394))
        Me.CT.Name = ft(-1149340394)
        Me.CT.ReadOnly = True
        Me.CT.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'C2
        '
        Me.C2.Frozen = True
        resources.ApplyResources(Me.C2, ft(-1149340387))
        Me.C2.Name = ft(-1149340387)
        Me.C2.ReadOnly = True
        '
        'C3
        '
        Me.C3.Frozen = True
        resources.ApplyResources(Me.C3, ft(-1149340412))
        Me.C3.Name = ft(-1149340412)
        Me.C3.ReadOnly = True
        '
        'c4
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.LightGray
        Me.c4.DefaultCellStyle = DataGridViewCellStyle15
        Me.c4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.c4.Frozen = True
        resources.ApplyResources(Me.c4, ft(-1149340405))
        Me.c4.Name = ft(-1149340405)
        Me.c4.ReadOnly = True
        Me.c4.Text = ft(-1149340174)
        '
        'VereDate
        '
        Me.VereDate.Frozen = True
        resources.ApplyResources(Me.VereDate, ft(-1149340187))
        Me.VereDate.Name = ft(-1149340187)
        Me.VereDate.ReadOnly = True
        '
        'DataCompleta
        '
        resources.ApplyResources(Me.DataCompleta, ft(-1149340202))
        Me.DataCompleta.Name = ft(-1149340202)
        Me.DataCompleta.ReadOnly = True
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Gainsboro
        resources.ApplyResources(Me.btnClose, ft(-1149338491))
        Me.btnClose.Name = ft(-1149338491)
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, ft(-1149338253))
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Name = ft(-1149338253)
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.Gainsboro
        resources.ApplyResources(Me.btnPrint, ft(-1149340221))
        Me.btnPrint.Name = ft(-1149340221)
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'FrmListN
        '
        resources.ApplyResources(Me, ft(-1149338180))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.DataGrid1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = ft(-1149340236)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents CT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents c4 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents VereDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataCompleta As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
