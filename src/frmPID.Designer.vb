<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPID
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPID))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cntnRight = New System.Windows.Forms.SplitContainer()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gridUsual = New System.Windows.Forms.DataGridView()
        Me.cntnTop = New System.Windows.Forms.SplitContainer()
        Me.lblDataVersion = New System.Windows.Forms.Label()
        Me.txtDataVersion = New System.Windows.Forms.TextBox()
        Me.cntnLeft = New System.Windows.Forms.SplitContainer()
        Me.gridGasTable = New System.Windows.Forms.DataGridView()
        Me.STATUS = New System.Windows.Forms.DataGridViewImageColumn()
        Me.SelectFx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GAS_NAME = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FORMULA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FACTOR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MolecularWeight = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SHORT_NAME = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PPB_ALARM1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PPB_ALARM2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PPB_STEL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PPB_TWA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PPB_ALARM_TYPE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PPM_ALARM1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PPM_ALARM2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PPM_STEL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PPM_TWA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PPM_ALARM_TYPE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Upload = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectF1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectF2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectF3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblItemCnt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblErrCnt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.cntnRight.Panel1.SuspendLayout()
        Me.cntnRight.Panel2.SuspendLayout()
        Me.cntnRight.SuspendLayout()
        CType(Me.gridUsual, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cntnTop.Panel2.SuspendLayout()
        Me.cntnTop.SuspendLayout()
        Me.cntnLeft.Panel1.SuspendLayout()
        Me.cntnLeft.Panel2.SuspendLayout()
        Me.cntnLeft.SuspendLayout()
        CType(Me.gridGasTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cntnRight
        '
        resources.ApplyResources(Me.cntnRight, "cntnRight")
        Me.cntnRight.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.cntnRight.Name = "cntnRight"
        '
        'cntnRight.Panel1
        '
        resources.ApplyResources(Me.cntnRight.Panel1, "cntnRight.Panel1")
        Me.cntnRight.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.cntnRight.Panel1.Controls.Add(Me.btnDown)
        Me.cntnRight.Panel1.Controls.Add(Me.btnUp)
        Me.cntnRight.Panel1.Controls.Add(Me.btnRemove)
        Me.cntnRight.Panel1.Controls.Add(Me.btnAdd)
        Me.cntnRight.Panel1.Controls.Add(Me.Label1)
        '
        'cntnRight.Panel2
        '
        resources.ApplyResources(Me.cntnRight.Panel2, "cntnRight.Panel2")
        Me.cntnRight.Panel2.Controls.Add(Me.gridUsual)
        '
        'btnDown
        '
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.Image = My.Resources.Down
        Me.btnDown.Name = "btnDown"
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'btnUp
        '
        resources.ApplyResources(Me.btnUp, "btnUp")
        Me.btnUp.Image = My.Resources.Up
        Me.btnUp.Name = "btnUp"
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        resources.ApplyResources(Me.btnRemove, "btnRemove")
        Me.btnRemove.Image = My.Resources.Left
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        resources.ApplyResources(Me.btnAdd, "btnAdd")
        Me.btnAdd.Image = My.Resources.Right
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Name = "Label1"
        '
        'gridUsual
        '
        resources.ApplyResources(Me.gridUsual, "gridUsual")
        Me.gridUsual.AllowUserToAddRows = False
        Me.gridUsual.AllowUserToDeleteRows = False
        Me.gridUsual.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridUsual.Name = "gridUsual"
        Me.gridUsual.ReadOnly = True
        Me.gridUsual.RowTemplate.Height = 21
        Me.gridUsual.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'cntnTop
        '
        resources.ApplyResources(Me.cntnTop, "cntnTop")
        Me.cntnTop.Name = "cntnTop"
        '
        'cntnTop.Panel1
        '
        resources.ApplyResources(Me.cntnTop.Panel1, "cntnTop.Panel1")
        '
        'cntnTop.Panel2
        '
        resources.ApplyResources(Me.cntnTop.Panel2, "cntnTop.Panel2")
        Me.cntnTop.Panel2.Controls.Add(Me.lblDataVersion)
        Me.cntnTop.Panel2.Controls.Add(Me.txtDataVersion)
        Me.cntnTop.Panel2.Controls.Add(Me.cntnLeft)
        Me.cntnTop.Panel2.Controls.Add(Me.chkAll)
        Me.cntnTop.Panel2.Controls.Add(Me.StatusStrip1)
        Me.cntnTop.TabStop = False
        '
        'lblDataVersion
        '
        resources.ApplyResources(Me.lblDataVersion, "lblDataVersion")
        Me.lblDataVersion.Name = "lblDataVersion"
        '
        'txtDataVersion
        '
        resources.ApplyResources(Me.txtDataVersion, "txtDataVersion")
        Me.txtDataVersion.Name = "txtDataVersion"
        '
        'cntnLeft
        '
        resources.ApplyResources(Me.cntnLeft, "cntnLeft")
        Me.cntnLeft.BackColor = System.Drawing.SystemColors.Control
        Me.cntnLeft.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.cntnLeft.Name = "cntnLeft"
        '
        'cntnLeft.Panel1
        '
        resources.ApplyResources(Me.cntnLeft.Panel1, "cntnLeft.Panel1")
        Me.cntnLeft.Panel1.Controls.Add(Me.gridGasTable)
        '
        'cntnLeft.Panel2
        '
        resources.ApplyResources(Me.cntnLeft.Panel2, "cntnLeft.Panel2")
        Me.cntnLeft.Panel2.Controls.Add(Me.cntnRight)
        '
        'gridGasTable
        '
        resources.ApplyResources(Me.gridGasTable, "gridGasTable")
        Me.gridGasTable.AllowUserToAddRows = False
        Me.gridGasTable.AllowUserToDeleteRows = False
        Me.gridGasTable.AllowUserToResizeRows = False
        Me.gridGasTable.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridGasTable.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.STATUS, Me.SelectFx, Me.GAS_NAME, Me.FORMULA, Me.FACTOR, Me.MolecularWeight, Me.SHORT_NAME, Me.PPB_ALARM1, Me.PPB_ALARM2, Me.PPB_STEL, Me.PPB_TWA, Me.PPB_ALARM_TYPE, Me.PPM_ALARM1, Me.PPM_ALARM2, Me.PPM_STEL, Me.PPM_TWA, Me.PPM_ALARM_TYPE, Me.Upload})
        Me.gridGasTable.ContextMenuStrip = Me.ContextMenuStrip1
        Me.gridGasTable.Name = "gridGasTable"
        Me.gridGasTable.ReadOnly = True
        Me.gridGasTable.RowTemplate.Height = 21
        Me.gridGasTable.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'STATUS
        '
        Me.STATUS.Frozen = True
        resources.ApplyResources(Me.STATUS, "STATUS")
        Me.STATUS.Image = CType(resources.GetObject("STATUS.Image"), System.Drawing.Image)
        Me.STATUS.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.STATUS.Name = "STATUS"
        Me.STATUS.ReadOnly = True
        Me.STATUS.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'SelectFx
        '
        Me.SelectFx.Frozen = True
        resources.ApplyResources(Me.SelectFx, "SelectFx")
        Me.SelectFx.MaxInputLength = 5
        Me.SelectFx.Name = "SelectFx"
        Me.SelectFx.ReadOnly = True
        '
        'GAS_NAME
        '
        Me.GAS_NAME.DividerWidth = 1
        Me.GAS_NAME.Frozen = True
        resources.ApplyResources(Me.GAS_NAME, "GAS_NAME")
        Me.GAS_NAME.MaxInputLength = 48
        Me.GAS_NAME.Name = "GAS_NAME"
        Me.GAS_NAME.ReadOnly = True
        '
        'FORMULA
        '
        resources.ApplyResources(Me.FORMULA, "FORMULA")
        Me.FORMULA.MaxInputLength = 10
        Me.FORMULA.Name = "FORMULA"
        Me.FORMULA.ReadOnly = True
        '
        'FACTOR
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.FACTOR.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.FACTOR, "FACTOR")
        Me.FACTOR.MaxInputLength = 5
        Me.FACTOR.Name = "FACTOR"
        Me.FACTOR.ReadOnly = True
        '
        'MolecularWeight
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.MolecularWeight.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.MolecularWeight, "MolecularWeight")
        Me.MolecularWeight.MaxInputLength = 6
        Me.MolecularWeight.Name = "MolecularWeight"
        Me.MolecularWeight.ReadOnly = True
        '
        'SHORT_NAME
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.SHORT_NAME.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.SHORT_NAME, "SHORT_NAME")
        Me.SHORT_NAME.MaxInputLength = 3
        Me.SHORT_NAME.Name = "SHORT_NAME"
        Me.SHORT_NAME.ReadOnly = True
        '
        'PPB_ALARM1
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.PPB_ALARM1.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.PPB_ALARM1, "PPB_ALARM1")
        Me.PPB_ALARM1.MaxInputLength = 5
        Me.PPB_ALARM1.Name = "PPB_ALARM1"
        Me.PPB_ALARM1.ReadOnly = True
        Me.PPB_ALARM1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PPB_ALARM2
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.PPB_ALARM2.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.PPB_ALARM2, "PPB_ALARM2")
        Me.PPB_ALARM2.MaxInputLength = 5
        Me.PPB_ALARM2.Name = "PPB_ALARM2"
        Me.PPB_ALARM2.ReadOnly = True
        Me.PPB_ALARM2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PPB_STEL
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.PPB_STEL.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.PPB_STEL, "PPB_STEL")
        Me.PPB_STEL.MaxInputLength = 5
        Me.PPB_STEL.Name = "PPB_STEL"
        Me.PPB_STEL.ReadOnly = True
        Me.PPB_STEL.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PPB_TWA
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.PPB_TWA.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.PPB_TWA, "PPB_TWA")
        Me.PPB_TWA.MaxInputLength = 5
        Me.PPB_TWA.Name = "PPB_TWA"
        Me.PPB_TWA.ReadOnly = True
        Me.PPB_TWA.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PPB_ALARM_TYPE
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.PPB_ALARM_TYPE.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.PPB_ALARM_TYPE, "PPB_ALARM_TYPE")
        Me.PPB_ALARM_TYPE.Name = "PPB_ALARM_TYPE"
        Me.PPB_ALARM_TYPE.ReadOnly = True
        '
        'PPM_ALARM1
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.PPM_ALARM1.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.PPM_ALARM1, "PPM_ALARM1")
        Me.PPM_ALARM1.MaxInputLength = 5
        Me.PPM_ALARM1.Name = "PPM_ALARM1"
        Me.PPM_ALARM1.ReadOnly = True
        Me.PPM_ALARM1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PPM_ALARM2
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.PPM_ALARM2.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.PPM_ALARM2, "PPM_ALARM2")
        Me.PPM_ALARM2.MaxInputLength = 5
        Me.PPM_ALARM2.Name = "PPM_ALARM2"
        Me.PPM_ALARM2.ReadOnly = True
        Me.PPM_ALARM2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PPM_STEL
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.PPM_STEL.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.PPM_STEL, "PPM_STEL")
        Me.PPM_STEL.MaxInputLength = 5
        Me.PPM_STEL.Name = "PPM_STEL"
        Me.PPM_STEL.ReadOnly = True
        Me.PPM_STEL.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PPM_TWA
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.PPM_TWA.DefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.PPM_TWA, "PPM_TWA")
        Me.PPM_TWA.MaxInputLength = 5
        Me.PPM_TWA.Name = "PPM_TWA"
        Me.PPM_TWA.ReadOnly = True
        Me.PPM_TWA.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PPM_ALARM_TYPE
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.PPM_ALARM_TYPE.DefaultCellStyle = DataGridViewCellStyle13
        resources.ApplyResources(Me.PPM_ALARM_TYPE, "PPM_ALARM_TYPE")
        Me.PPM_ALARM_TYPE.Name = "PPM_ALARM_TYPE"
        Me.PPM_ALARM_TYPE.ReadOnly = True
        '
        'Upload
        '
        resources.ApplyResources(Me.Upload, "Upload")
        Me.Upload.Name = "Upload"
        Me.Upload.ReadOnly = True
        Me.Upload.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Upload.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEdit, Me.mnuDelete, Me.mnuDefault, Me.mnuSelectF1, Me.mnuSelectF2, Me.mnuSelectF3})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'mnuEdit
        '
        resources.ApplyResources(Me.mnuEdit, "mnuEdit")
        Me.mnuEdit.Name = "mnuEdit"
        '
        'mnuDelete
        '
        resources.ApplyResources(Me.mnuDelete, "mnuDelete")
        Me.mnuDelete.Name = "mnuDelete"
        '
        'mnuDefault
        '
        resources.ApplyResources(Me.mnuDefault, "mnuDefault")
        Me.mnuDefault.Name = "mnuDefault"
        '
        'mnuSelectF1
        '
        resources.ApplyResources(Me.mnuSelectF1, "mnuSelectF1")
        Me.mnuSelectF1.Name = "mnuSelectF1"
        '
        'mnuSelectF2
        '
        resources.ApplyResources(Me.mnuSelectF2, "mnuSelectF2")
        Me.mnuSelectF2.Name = "mnuSelectF2"
        '
        'mnuSelectF3
        '
        resources.ApplyResources(Me.mnuSelectF3, "mnuSelectF3")
        Me.mnuSelectF3.Name = "mnuSelectF3"
        '
        'chkAll
        '
        resources.ApplyResources(Me.chkAll, "chkAll")
        Me.chkAll.Name = "chkAll"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblItemCnt, Me.lblErrCnt})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'lblItemCnt
        '
        resources.ApplyResources(Me.lblItemCnt, "lblItemCnt")
        Me.lblItemCnt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lblItemCnt.Name = "lblItemCnt"
        '
        'lblErrCnt
        '
        resources.ApplyResources(Me.lblErrCnt, "lblErrCnt")
        Me.lblErrCnt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lblErrCnt.Name = "lblErrCnt"
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.Frozen = True
        resources.ApplyResources(Me.DataGridViewImageColumn1, "DataGridViewImageColumn1")
        Me.DataGridViewImageColumn1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'frmPID
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ControlBox = False
        Me.Controls.Add(Me.cntnTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPID"
        Me.cntnRight.Panel1.ResumeLayout(False)
        Me.cntnRight.Panel2.ResumeLayout(False)
        Me.cntnRight.ResumeLayout(False)
        CType(Me.gridUsual, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cntnTop.Panel2.ResumeLayout(False)
        Me.cntnTop.Panel2.PerformLayout()
        Me.cntnTop.ResumeLayout(False)
        Me.cntnLeft.Panel1.ResumeLayout(False)
        Me.cntnLeft.Panel2.ResumeLayout(False)
        Me.cntnLeft.ResumeLayout(False)
        CType(Me.gridGasTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cntnRight As System.Windows.Forms.SplitContainer
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gridUsual As System.Windows.Forms.DataGridView
    Friend WithEvents lblItemCnt As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblErrCnt As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents cntnTop As System.Windows.Forms.SplitContainer
    Friend WithEvents cntnLeft As System.Windows.Forms.SplitContainer
    Friend WithEvents gridGasTable As System.Windows.Forms.DataGridView
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents lblDataVersion As System.Windows.Forms.Label
    Friend WithEvents txtDataVersion As System.Windows.Forms.TextBox
    Friend WithEvents mnuSelectF1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectF2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectF3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents STATUS As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents SelectFx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GAS_NAME As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FORMULA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FACTOR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MolecularWeight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SHORT_NAME As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PPB_ALARM1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PPB_ALARM2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PPB_STEL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PPB_TWA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PPB_ALARM_TYPE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PPM_ALARM1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PPM_ALARM2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PPM_STEL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PPM_TWA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PPM_ALARM_TYPE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Upload As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
