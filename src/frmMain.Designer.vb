Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdTableMemObj As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveCol As System.Windows.Forms.Button
    Friend WithEvents cmdCreateAddRows1 As System.Windows.Forms.Button
    Friend WithEvents cmdCreateAddRows2 As System.Windows.Forms.Button
    Friend WithEvents cmdChangeColumnVal As System.Windows.Forms.Button
    Friend WithEvents cmdLoadDataRow As System.Windows.Forms.Button
    Friend WithEvents cmdCreateTablePK As System.Windows.Forms.Button
    Friend WithEvents cmdDataTableDocs As System.Windows.Forms.Button
    Friend WithEvents cmdShowRowStates As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdDataSetDocs As System.Windows.Forms.Button
    Friend WithEvents AddTableToDS As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdDSFromSQL As System.Windows.Forms.Button
    Friend WithEvents cmdCreateDTFromSQL As System.Windows.Forms.Button
    Friend WithEvents cmdDataGrids As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdTableMemObj = New System.Windows.Forms.Button
        Me.cmdRemoveCol = New System.Windows.Forms.Button
        Me.cmdCreateAddRows1 = New System.Windows.Forms.Button
        Me.cmdCreateAddRows2 = New System.Windows.Forms.Button
        Me.cmdChangeColumnVal = New System.Windows.Forms.Button
        Me.cmdLoadDataRow = New System.Windows.Forms.Button
        Me.cmdCreateTablePK = New System.Windows.Forms.Button
        Me.cmdDataTableDocs = New System.Windows.Forms.Button
        Me.cmdShowRowStates = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdDataSetDocs = New System.Windows.Forms.Button
        Me.AddTableToDS = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdDSFromSQL = New System.Windows.Forms.Button
        Me.cmdCreateDTFromSQL = New System.Windows.Forms.Button
        Me.cmdDataGrids = New System.Windows.Forms.Button
        Me.lblStatus = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(432, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "A Practical Guide to .NET DataTables, DataSets and DataGrids In VB.NET Code Inspi" & _
        "red By An Article On 'The Code Project' Site Written By DevAuthor"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdTableMemObj
        '
        Me.cmdTableMemObj.Location = New System.Drawing.Point(24, 88)
        Me.cmdTableMemObj.Name = "cmdTableMemObj"
        Me.cmdTableMemObj.Size = New System.Drawing.Size(164, 20)
        Me.cmdTableMemObj.TabIndex = 1
        Me.cmdTableMemObj.Text = "Create Table No PK"
        '
        'cmdRemoveCol
        '
        Me.cmdRemoveCol.Location = New System.Drawing.Point(24, 136)
        Me.cmdRemoveCol.Name = "cmdRemoveCol"
        Me.cmdRemoveCol.Size = New System.Drawing.Size(164, 20)
        Me.cmdRemoveCol.TabIndex = 2
        Me.cmdRemoveCol.Text = "Remove A Table Column"
        '
        'cmdCreateAddRows1
        '
        Me.cmdCreateAddRows1.Location = New System.Drawing.Point(24, 160)
        Me.cmdCreateAddRows1.Name = "cmdCreateAddRows1"
        Me.cmdCreateAddRows1.Size = New System.Drawing.Size(164, 20)
        Me.cmdCreateAddRows1.TabIndex = 3
        Me.cmdCreateAddRows1.Text = "Create And Add Rows 1"
        '
        'cmdCreateAddRows2
        '
        Me.cmdCreateAddRows2.Location = New System.Drawing.Point(24, 184)
        Me.cmdCreateAddRows2.Name = "cmdCreateAddRows2"
        Me.cmdCreateAddRows2.Size = New System.Drawing.Size(164, 20)
        Me.cmdCreateAddRows2.TabIndex = 4
        Me.cmdCreateAddRows2.Text = "Create And Add Rows 2"
        '
        'cmdChangeColumnVal
        '
        Me.cmdChangeColumnVal.Location = New System.Drawing.Point(24, 208)
        Me.cmdChangeColumnVal.Name = "cmdChangeColumnVal"
        Me.cmdChangeColumnVal.Size = New System.Drawing.Size(164, 20)
        Me.cmdChangeColumnVal.TabIndex = 5
        Me.cmdChangeColumnVal.Text = "Change A Columns Data"
        '
        'cmdLoadDataRow
        '
        Me.cmdLoadDataRow.Location = New System.Drawing.Point(24, 232)
        Me.cmdLoadDataRow.Name = "cmdLoadDataRow"
        Me.cmdLoadDataRow.Size = New System.Drawing.Size(164, 20)
        Me.cmdLoadDataRow.TabIndex = 6
        Me.cmdLoadDataRow.Text = "LoadDataRow Method"
        '
        'cmdCreateTablePK
        '
        Me.cmdCreateTablePK.Location = New System.Drawing.Point(24, 112)
        Me.cmdCreateTablePK.Name = "cmdCreateTablePK"
        Me.cmdCreateTablePK.Size = New System.Drawing.Size(164, 20)
        Me.cmdCreateTablePK.TabIndex = 7
        Me.cmdCreateTablePK.Text = "Create Table With PK"
        '
        'cmdDataTableDocs
        '
        Me.cmdDataTableDocs.Location = New System.Drawing.Point(56, 256)
        Me.cmdDataTableDocs.Name = "cmdDataTableDocs"
        Me.cmdDataTableDocs.Size = New System.Drawing.Size(100, 20)
        Me.cmdDataTableDocs.TabIndex = 8
        Me.cmdDataTableDocs.Text = "Data Table Docs"
        '
        'cmdShowRowStates
        '
        Me.cmdShowRowStates.Location = New System.Drawing.Point(24, 280)
        Me.cmdShowRowStates.Name = "cmdShowRowStates"
        Me.cmdShowRowStates.Size = New System.Drawing.Size(164, 20)
        Me.cmdShowRowStates.TabIndex = 9
        Me.cmdShowRowStates.Text = "Show Row States"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(76, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 16)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Data Tables"
        '
        'cmdDataSetDocs
        '
        Me.cmdDataSetDocs.Location = New System.Drawing.Point(292, 88)
        Me.cmdDataSetDocs.Name = "cmdDataSetDocs"
        Me.cmdDataSetDocs.Size = New System.Drawing.Size(100, 20)
        Me.cmdDataSetDocs.TabIndex = 11
        Me.cmdDataSetDocs.Text = "Data Sets Docs"
        '
        'AddTableToDS
        '
        Me.AddTableToDS.Location = New System.Drawing.Point(256, 112)
        Me.AddTableToDS.Name = "AddTableToDS"
        Me.AddTableToDS.Size = New System.Drawing.Size(172, 20)
        Me.AddTableToDS.TabIndex = 12
        Me.AddTableToDS.Text = "Add Table To Data Set"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(304, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 16)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Data Sets"
        '
        'cmdDSFromSQL
        '
        Me.cmdDSFromSQL.Location = New System.Drawing.Point(256, 136)
        Me.cmdDSFromSQL.Name = "cmdDSFromSQL"
        Me.cmdDSFromSQL.Size = New System.Drawing.Size(172, 20)
        Me.cmdDSFromSQL.TabIndex = 14
        Me.cmdDSFromSQL.Text = "Create Data Set With SQL"
        '
        'cmdCreateDTFromSQL
        '
        Me.cmdCreateDTFromSQL.Location = New System.Drawing.Point(24, 304)
        Me.cmdCreateDTFromSQL.Name = "cmdCreateDTFromSQL"
        Me.cmdCreateDTFromSQL.Size = New System.Drawing.Size(172, 20)
        Me.cmdCreateDTFromSQL.TabIndex = 19
        Me.cmdCreateDTFromSQL.Text = "Create Data Table With SQL"
        '
        'cmdDataGrids
        '
        Me.cmdDataGrids.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDataGrids.Location = New System.Drawing.Point(280, 240)
        Me.cmdDataGrids.Name = "cmdDataGrids"
        Me.cmdDataGrids.Size = New System.Drawing.Size(132, 20)
        Me.cmdDataGrids.TabIndex = 20
        Me.cmdDataGrids.Text = "Data Grids"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(24, 348)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(416, 23)
        Me.lblStatus.TabIndex = 21
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(464, 381)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.cmdDataGrids)
        Me.Controls.Add(Me.cmdCreateDTFromSQL)
        Me.Controls.Add(Me.cmdDSFromSQL)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.AddTableToDS)
        Me.Controls.Add(Me.cmdDataSetDocs)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdShowRowStates)
        Me.Controls.Add(Me.cmdDataTableDocs)
        Me.Controls.Add(Me.cmdCreateTablePK)
        Me.Controls.Add(Me.cmdLoadDataRow)
        Me.Controls.Add(Me.cmdChangeColumnVal)
        Me.Controls.Add(Me.cmdCreateAddRows2)
        Me.Controls.Add(Me.cmdCreateAddRows1)
        Me.Controls.Add(Me.cmdRemoveCol)
        Me.Controls.Add(Me.cmdTableMemObj)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VB.NET DataTables, DataSets, DataGrids And SQLite3"
        Me.ResumeLayout(False)

    End Sub

End Class
