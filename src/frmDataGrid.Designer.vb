Option Strict Off
Option Explicit On 

Partial Public Class frmDataGrid
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents cmdPrev As System.Windows.Forms.Button
    Friend WithEvents cmdFirst As System.Windows.Forms.Button
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents chkMultiLineText As System.Windows.Forms.CheckBox
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdCreateDB As System.Windows.Forms.Button
    Friend WithEvents cmdSizeCols As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdCurrencyMangr1 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdCurrencyMangr As System.Windows.Forms.Button
    Friend WithEvents cmdAttachTable1 As System.Windows.Forms.Button
    Friend WithEvents lblCellClicked As System.Windows.Forms.Label
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdLoadDGrid As System.Windows.Forms.Button
    Friend WithEvents CmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdLoadDGrid1 As System.Windows.Forms.Button
    Friend WithEvents cmdDataGridDocs As System.Windows.Forms.Button
    Friend WithEvents lblRowClicked As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboILECs As System.Windows.Forms.ComboBox
    Friend WithEvents cmdLast As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteRow As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDataGrid))
        Me.cmdSizeCols = New System.Windows.Forms.Button
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmdCreateDB = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmdLoadDGrid1 = New System.Windows.Forms.Button
        Me.cmdLoadDGrid = New System.Windows.Forms.Button
        Me.cmdCurrencyMangr1 = New System.Windows.Forms.Button
        Me.cmdCurrencyMangr = New System.Windows.Forms.Button
        Me.cmdAttachTable1 = New System.Windows.Forms.Button
        Me.CmdSave = New System.Windows.Forms.Button
        Me.CmdCancel = New System.Windows.Forms.Button
        Me.cmdLast = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdPrev = New System.Windows.Forms.Button
        Me.cmdFirst = New System.Windows.Forms.Button
        Me.cmdDataGridDocs = New System.Windows.Forms.Button
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.chkMultiLineText = New System.Windows.Forms.CheckBox
        Me.lblValue = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblCellClicked = New System.Windows.Forms.Label
        Me.lblRowClicked = New System.Windows.Forms.Label
        Me.cboILECs = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmdDeleteRow = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSizeCols
        '
        Me.cmdSizeCols.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSizeCols.Location = New System.Drawing.Point(630, 180)
        Me.cmdSizeCols.Name = "cmdSizeCols"
        Me.cmdSizeCols.Size = New System.Drawing.Size(84, 20)
        Me.cmdSizeCols.TabIndex = 51
        Me.cmdSizeCols.Text = "Size Columns"
        '
        'cmdEdit
        '
        Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEdit.Location = New System.Drawing.Point(356, 448)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(116, 20)
        Me.cmdEdit.TabIndex = 50
        Me.cmdEdit.Text = "Edit Selected Cell"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.cmdCurrencyMangr1)
        Me.GroupBox1.Controls.Add(Me.cmdCurrencyMangr)
        Me.GroupBox1.Controls.Add(Me.cmdAttachTable1)
        Me.GroupBox1.Location = New System.Drawing.Point(124, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(576, 128)
        Me.GroupBox1.TabIndex = 48
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Data Grids - Single Table"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdCreateDB)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 48)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(388, 72)
        Me.GroupBox3.TabIndex = 69
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "SQLite"
        '
        'cmdCreateDB
        '
        Me.cmdCreateDB.Location = New System.Drawing.Point(8, 16)
        Me.cmdCreateDB.Name = "cmdCreateDB"
        Me.cmdCreateDB.Size = New System.Drawing.Size(100, 20)
        Me.cmdCreateDB.TabIndex = 66
        Me.cmdCreateDB.Text = "Create DB"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdLoadDGrid1)
        Me.GroupBox2.Controls.Add(Me.cmdLoadDGrid)
        Me.GroupBox2.Location = New System.Drawing.Point(408, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(164, 104)
        Me.GroupBox2.TabIndex = 68
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Full Handlers"
        '
        'cmdLoadDGrid1
        '
        Me.cmdLoadDGrid1.Location = New System.Drawing.Point(16, 44)
        Me.cmdLoadDGrid1.Name = "cmdLoadDGrid1"
        Me.cmdLoadDGrid1.Size = New System.Drawing.Size(124, 20)
        Me.cmdLoadDGrid1.TabIndex = 70
        Me.cmdLoadDGrid1.Text = "Load Data View"
        '
        'cmdLoadDGrid
        '
        Me.cmdLoadDGrid.Location = New System.Drawing.Point(16, 20)
        Me.cmdLoadDGrid.Name = "cmdLoadDGrid"
        Me.cmdLoadDGrid.Size = New System.Drawing.Size(124, 20)
        Me.cmdLoadDGrid.TabIndex = 68
        Me.cmdLoadDGrid.Text = "Load Data Table"
        '
        'cmdCurrencyMangr1
        '
        Me.cmdCurrencyMangr1.Location = New System.Drawing.Point(276, 20)
        Me.cmdCurrencyMangr1.Name = "cmdCurrencyMangr1"
        Me.cmdCurrencyMangr1.Size = New System.Drawing.Size(124, 20)
        Me.cmdCurrencyMangr1.TabIndex = 36
        Me.cmdCurrencyMangr1.Text = "Currency Manager 1"
        '
        'cmdCurrencyMangr
        '
        Me.cmdCurrencyMangr.Location = New System.Drawing.Point(140, 20)
        Me.cmdCurrencyMangr.Name = "cmdCurrencyMangr"
        Me.cmdCurrencyMangr.Size = New System.Drawing.Size(124, 20)
        Me.cmdCurrencyMangr.TabIndex = 34
        Me.cmdCurrencyMangr.Text = "Currency Manager"
        '
        'cmdAttachTable1
        '
        Me.cmdAttachTable1.Location = New System.Drawing.Point(12, 20)
        Me.cmdAttachTable1.Name = "cmdAttachTable1"
        Me.cmdAttachTable1.Size = New System.Drawing.Size(116, 20)
        Me.cmdAttachTable1.TabIndex = 32
        Me.cmdAttachTable1.Text = "Attach Data Table"
        '
        'CmdSave
        '
        Me.CmdSave.Location = New System.Drawing.Point(516, 448)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(116, 20)
        Me.CmdSave.TabIndex = 46
        Me.CmdSave.Text = "Accept Edits"
        '
        'CmdCancel
        '
        Me.CmdCancel.Location = New System.Drawing.Point(204, 448)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(116, 20)
        Me.CmdCancel.TabIndex = 45
        Me.CmdCancel.Text = "Undo Edits"
        '
        'cmdLast
        '
        Me.cmdLast.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLast.Location = New System.Drawing.Point(666, 408)
        Me.cmdLast.Name = "cmdLast"
        Me.cmdLast.Size = New System.Drawing.Size(48, 16)
        Me.cmdLast.TabIndex = 44
        Me.cmdLast.Text = ">>"
        '
        'cmdNext
        '
        Me.cmdNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNext.Location = New System.Drawing.Point(426, 408)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(48, 16)
        Me.cmdNext.TabIndex = 43
        Me.cmdNext.Text = ">"
        '
        'cmdPrev
        '
        Me.cmdPrev.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrev.Location = New System.Drawing.Point(358, 408)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(48, 16)
        Me.cmdPrev.TabIndex = 42
        Me.cmdPrev.Text = "<"
        '
        'cmdFirst
        '
        Me.cmdFirst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFirst.Location = New System.Drawing.Point(118, 408)
        Me.cmdFirst.Name = "cmdFirst"
        Me.cmdFirst.Size = New System.Drawing.Size(48, 16)
        Me.cmdFirst.TabIndex = 41
        Me.cmdFirst.Text = "<<"
        '
        'cmdDataGridDocs
        '
        Me.cmdDataGridDocs.Location = New System.Drawing.Point(708, 24)
        Me.cmdDataGridDocs.Name = "cmdDataGridDocs"
        Me.cmdDataGridDocs.Size = New System.Drawing.Size(92, 20)
        Me.cmdDataGridDocs.TabIndex = 40
        Me.cmdDataGridDocs.Text = "Data Grid Docs"
        '
        'DataGrid1
        '
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(118, 200)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.Size = New System.Drawing.Size(596, 204)
        Me.DataGrid1.TabIndex = 39
        '
        'chkMultiLineText
        '
        Me.chkMultiLineText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkMultiLineText.Location = New System.Drawing.Point(120, 164)
        Me.chkMultiLineText.Name = "chkMultiLineText"
        Me.chkMultiLineText.Size = New System.Drawing.Size(96, 32)
        Me.chkMultiLineText.TabIndex = 56
        Me.chkMultiLineText.Text = "Use MultiLine Text Column"
        '
        'lblValue
        '
        Me.lblValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblValue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblValue.Location = New System.Drawing.Point(552, 160)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(160, 19)
        Me.lblValue.TabIndex = 60
        Me.lblValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(512, 164)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 16)
        Me.Label4.TabIndex = 59
        Me.Label4.Text = "Value"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(352, 164)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 57
        Me.Label5.Text = "Cell Clicked"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(224, 164)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 16)
        Me.Label7.TabIndex = 61
        Me.Label7.Text = "Row Clicked"
        '
        'lblCellClicked
        '
        Me.lblCellClicked.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCellClicked.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCellClicked.Location = New System.Drawing.Point(424, 160)
        Me.lblCellClicked.Name = "lblCellClicked"
        Me.lblCellClicked.Size = New System.Drawing.Size(83, 20)
        Me.lblCellClicked.TabIndex = 58
        Me.lblCellClicked.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRowClicked
        '
        Me.lblRowClicked.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblRowClicked.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRowClicked.Location = New System.Drawing.Point(296, 160)
        Me.lblRowClicked.Name = "lblRowClicked"
        Me.lblRowClicked.Size = New System.Drawing.Size(40, 20)
        Me.lblRowClicked.TabIndex = 62
        Me.lblRowClicked.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboILECs
        '
        Me.cboILECs.Location = New System.Drawing.Point(4, 152)
        Me.cboILECs.Name = "cboILECs"
        Me.cboILECs.Size = New System.Drawing.Size(104, 21)
        Me.cboILECs.TabIndex = 63
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 136)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.TabIndex = 64
        Me.Label10.Text = "ilecID~ILEC"
        '
        'cmdDeleteRow
        '
        Me.cmdDeleteRow.Location = New System.Drawing.Point(720, 180)
        Me.cmdDeleteRow.Name = "cmdDeleteRow"
        Me.cmdDeleteRow.Size = New System.Drawing.Size(100, 20)
        Me.cmdDeleteRow.TabIndex = 65
        Me.cmdDeleteRow.Text = "Delete Row"
        '
        'frmDataGrid
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(836, 481)
        Me.Controls.Add(Me.cmdDeleteRow)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cboILECs)
        Me.Controls.Add(Me.lblValue)
        Me.Controls.Add(Me.lblCellClicked)
        Me.Controls.Add(Me.lblRowClicked)
        Me.Controls.Add(Me.chkMultiLineText)
        Me.Controls.Add(Me.cmdSizeCols)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.CmdCancel)
        Me.Controls.Add(Me.cmdLast)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdPrev)
        Me.Controls.Add(Me.cmdFirst)
        Me.Controls.Add(Me.cmdDataGridDocs)
        Me.Controls.Add(Me.DataGrid1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDataGrid"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VB.NET DataTables, DataSets, DataGrids And SQLite3"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region


#Region " Standard Windows Vars "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
