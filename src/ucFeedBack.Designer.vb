<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFeedBack
    Inherits TMS.GUI.Control.CUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFeedBack))
        Me.grdList = New TMS.GUI.Control.CGridControl(Me.components)
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.colGroup = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn9 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn6 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn7 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.btnAdd = New TMS.GUI.Control.CAddButton
        Me.CRefreshButton2 = New TMS.GUI.Control.CRefreshButton
        Me.edtCreateBy = New TMS.GUI.Control.CComboBoxEdit
        Me.lblCreateBy = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.edtStatus = New TMS.GUI.Control.CComboBoxEdit
        Me.Label2 = New System.Windows.Forms.Label
        Me.edtCreateDateF = New DevExpress.XtraEditors.DateEdit
        Me.lblGroup = New System.Windows.Forms.Label
        Me.edtGroup = New DevExpress.XtraEditors.LookUpEdit
        Me.Label4 = New System.Windows.Forms.Label
        Me.edtBRes = New TMS.GUI.Control.CComboBoxEdit
        Me.Label5 = New System.Windows.Forms.Label
        Me.edtCreateDateT = New DevExpress.XtraEditors.DateEdit
        Me.edtPass = New DevExpress.XtraEditors.TextEdit
        Me.btnAdmin = New DevExpress.XtraEditors.SimpleButton
        Me.pnl.SuspendLayout()
        CType(Me.grdList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edtCreateBy.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edtStatus.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edtCreateDateF.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edtCreateDateF.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edtGroup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edtBRes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edtCreateDateT.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edtCreateDateT.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edtPass.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnl
        '
        Me.pnl.Controls.Add(Me.btnAdmin)
        Me.pnl.Controls.Add(Me.edtPass)
        Me.pnl.Controls.Add(Me.edtGroup)
        Me.pnl.Controls.Add(Me.edtCreateDateT)
        Me.pnl.Controls.Add(Me.edtCreateDateF)
        Me.pnl.Controls.Add(Me.edtStatus)
        Me.pnl.Controls.Add(Me.Label5)
        Me.pnl.Controls.Add(Me.Label2)
        Me.pnl.Controls.Add(Me.Label1)
        Me.pnl.Controls.Add(Me.edtBRes)
        Me.pnl.Controls.Add(Me.edtCreateBy)
        Me.pnl.Controls.Add(Me.lblGroup)
        Me.pnl.Controls.Add(Me.Label4)
        Me.pnl.Controls.Add(Me.lblCreateBy)
        Me.pnl.Controls.Add(Me.btnAdd)
        Me.pnl.Controls.Add(Me.CRefreshButton2)
        Me.pnl.Controls.Add(Me.grdList)
        Me.pnl.Size = New System.Drawing.Size(931, 580)
        '
        'grdList
        '
        Me.grdList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdList.BizType = ""
        Me.grdList.CanExport = True
        Me.grdList.CanF1Copy = False
        Me.grdList.CanPrint = False
        Me.grdList.Location = New System.Drawing.Point(6, 121)
        Me.grdList.MainView = Me.GridView1
        Me.grdList.Name = "grdList"
        Me.grdList.QuickUpdateView = False
        Me.grdList.ShowRowNumber = True
        Me.grdList.Size = New System.Drawing.Size(922, 418)
        Me.grdList.TabIndex = 0
        Me.grdList.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1, Me.GridView2})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colGroup, Me.GridColumn9, Me.GridColumn3, Me.GridColumn1, Me.GridColumn2, Me.GridColumn4, Me.GridColumn5, Me.GridColumn6, Me.GridColumn7})
        Me.GridView1.GridControl = Me.grdList
        Me.GridView1.IndicatorWidth = 40
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsBehavior.ReadOnly = True
        Me.GridView1.OptionsPrint.AutoWidth = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'colGroup
        '
        Me.colGroup.AppearanceCell.Options.UseTextOptions = True
        Me.colGroup.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colGroup.AppearanceHeader.Options.UseTextOptions = True
        Me.colGroup.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colGroup.Caption = "车队"
        Me.colGroup.FieldName = "GROUP_NAME"
        Me.colGroup.Name = "colGroup"
        Me.colGroup.Width = 171
        '
        'GridColumn9
        '
        Me.GridColumn9.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn9.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn9.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn9.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn9.Caption = "最新留言"
        Me.GridColumn9.FieldName = "B_RES"
        Me.GridColumn9.Name = "GridColumn9"
        Me.GridColumn9.Visible = True
        Me.GridColumn9.VisibleIndex = 0
        Me.GridColumn9.Width = 77
        '
        'GridColumn3
        '
        Me.GridColumn3.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn3.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn3.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn3.Caption = "类型"
        Me.GridColumn3.FieldName = "TYPE"
        Me.GridColumn3.Name = "GridColumn3"
        Me.GridColumn3.Visible = True
        Me.GridColumn3.VisibleIndex = 1
        Me.GridColumn3.Width = 59
        '
        'GridColumn1
        '
        Me.GridColumn1.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn1.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn1.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn1.Caption = "模块"
        Me.GridColumn1.FieldName = "MODEL_NAME"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.Visible = True
        Me.GridColumn1.VisibleIndex = 2
        Me.GridColumn1.Width = 68
        '
        'GridColumn2
        '
        Me.GridColumn2.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn2.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn2.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn2.Caption = "详细描述"
        Me.GridColumn2.FieldName = "QUES_DESC"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.Visible = True
        Me.GridColumn2.VisibleIndex = 3
        Me.GridColumn2.Width = 341
        '
        'GridColumn4
        '
        Me.GridColumn4.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn4.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn4.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn4.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn4.Caption = "提交人"
        Me.GridColumn4.FieldName = "CREATE_BY"
        Me.GridColumn4.Name = "GridColumn4"
        Me.GridColumn4.Visible = True
        Me.GridColumn4.VisibleIndex = 4
        Me.GridColumn4.Width = 60
        '
        'GridColumn5
        '
        Me.GridColumn5.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn5.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn5.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn5.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn5.Caption = "提交时间"
        Me.GridColumn5.FieldName = "CREATE_DATE"
        Me.GridColumn5.Name = "GridColumn5"
        Me.GridColumn5.Visible = True
        Me.GridColumn5.VisibleIndex = 5
        Me.GridColumn5.Width = 92
        '
        'GridColumn6
        '
        Me.GridColumn6.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn6.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn6.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn6.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn6.Caption = "处理状态"
        Me.GridColumn6.FieldName = "STATUS"
        Me.GridColumn6.Name = "GridColumn6"
        Me.GridColumn6.Visible = True
        Me.GridColumn6.VisibleIndex = 6
        Me.GridColumn6.Width = 59
        '
        'GridColumn7
        '
        Me.GridColumn7.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn7.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn7.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn7.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn7.Caption = "联系方式"
        Me.GridColumn7.FieldName = "PHONE"
        Me.GridColumn7.Name = "GridColumn7"
        Me.GridColumn7.Visible = True
        Me.GridColumn7.VisibleIndex = 7
        Me.GridColumn7.Width = 124
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.grdList
        Me.GridView2.Name = "GridView2"
        '
        'btnAdd
        '
        Me.btnAdd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnAdd.Location = New System.Drawing.Point(776, 74)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(80, 30)
        Me.btnAdd.TabIndex = 60
        Me.btnAdd.Text = "新增(&A)"
        '
        'CRefreshButton2
        '
        Me.CRefreshButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CRefreshButton2.Image = CType(resources.GetObject("CRefreshButton2.Image"), System.Drawing.Image)
        Me.CRefreshButton2.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.CRefreshButton2.Location = New System.Drawing.Point(690, 74)
        Me.CRefreshButton2.Name = "CRefreshButton2"
        Me.CRefreshButton2.Size = New System.Drawing.Size(80, 30)
        Me.CRefreshButton2.TabIndex = 59
        Me.CRefreshButton2.Text = "查询(&R)"
        '
        'edtCreateBy
        '
        Me.edtCreateBy.EditValue = ""
        Me.edtCreateBy.EnterMoveNextControl = True
        Me.edtCreateBy.Location = New System.Drawing.Point(526, 83)
        Me.edtCreateBy.Name = "edtCreateBy"
        Me.edtCreateBy.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.edtCreateBy.Properties.DropDownRows = 20
        Me.edtCreateBy.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.edtCreateBy.Size = New System.Drawing.Size(120, 21)
        Me.edtCreateBy.TabIndex = 75
        Me.edtCreateBy.TypeCode = ""
        '
        'lblCreateBy
        '
        Me.lblCreateBy.Location = New System.Drawing.Point(447, 83)
        Me.lblCreateBy.Name = "lblCreateBy"
        Me.lblCreateBy.Size = New System.Drawing.Size(73, 21)
        Me.lblCreateBy.TabIndex = 74
        Me.lblCreateBy.Text = "申请人"
        Me.lblCreateBy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(30, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 21)
        Me.Label1.TabIndex = 74
        Me.Label1.Text = "状态"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'edtStatus
        '
        Me.edtStatus.EditValue = ""
        Me.edtStatus.EnterMoveNextControl = True
        Me.edtStatus.Location = New System.Drawing.Point(109, 59)
        Me.edtStatus.Name = "edtStatus"
        Me.edtStatus.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.edtStatus.Properties.DropDownRows = 20
        Me.edtStatus.Properties.Items.AddRange(New Object() {"", "已提交", "处理中", "已处理", "已关闭"})
        Me.edtStatus.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.edtStatus.Size = New System.Drawing.Size(120, 21)
        Me.edtStatus.TabIndex = 75
        Me.edtStatus.TypeCode = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(30, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 21)
        Me.Label2.TabIndex = 74
        Me.Label2.Text = "提交时间从"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'edtCreateDateF
        '
        Me.edtCreateDateF.EditValue = Nothing
        Me.edtCreateDateF.Location = New System.Drawing.Point(109, 83)
        Me.edtCreateDateF.Name = "edtCreateDateF"
        Me.edtCreateDateF.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.edtCreateDateF.Properties.DisplayFormat.FormatString = "yyyy-MM-dd"
        Me.edtCreateDateF.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.edtCreateDateF.Properties.EditFormat.FormatString = "yyyy-MM"
        Me.edtCreateDateF.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.edtCreateDateF.Properties.Mask.EditMask = "yyyy-MM-dd"
        Me.edtCreateDateF.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edtCreateDateF.Size = New System.Drawing.Size(120, 21)
        Me.edtCreateDateF.TabIndex = 76
        '
        'lblGroup
        '
        Me.lblGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGroup.Location = New System.Drawing.Point(546, 19)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(73, 21)
        Me.lblGroup.TabIndex = 74
        Me.lblGroup.Text = "车队"
        Me.lblGroup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblGroup.Visible = False
        '
        'edtGroup
        '
        Me.edtGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.edtGroup.Location = New System.Drawing.Point(625, 19)
        Me.edtGroup.Name = "edtGroup"
        Me.edtGroup.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.edtGroup.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("GROUP_NAME", "车队名"), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ID", "车队ID")})
        Me.edtGroup.Properties.DisplayMember = "GROUP_NAME"
        Me.edtGroup.Properties.DropDownRows = 20
        Me.edtGroup.Properties.NullText = ""
        Me.edtGroup.Properties.ValueMember = "ID"
        Me.edtGroup.Size = New System.Drawing.Size(120, 21)
        Me.edtGroup.TabIndex = 77
        Me.edtGroup.Visible = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(235, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 21)
        Me.Label4.TabIndex = 74
        Me.Label4.Text = "最新留言"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'edtBRes
        '
        Me.edtBRes.EditValue = ""
        Me.edtBRes.EnterMoveNextControl = True
        Me.edtBRes.Location = New System.Drawing.Point(314, 59)
        Me.edtBRes.Name = "edtBRes"
        Me.edtBRes.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.edtBRes.Properties.DropDownRows = 20
        Me.edtBRes.Properties.Items.AddRange(New Object() {"", "是", "否"})
        Me.edtBRes.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.edtBRes.Size = New System.Drawing.Size(120, 21)
        Me.edtBRes.TabIndex = 75
        Me.edtBRes.TypeCode = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(235, 83)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 21)
        Me.Label5.TabIndex = 74
        Me.Label5.Text = "到"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'edtCreateDateT
        '
        Me.edtCreateDateT.EditValue = Nothing
        Me.edtCreateDateT.Location = New System.Drawing.Point(314, 83)
        Me.edtCreateDateT.Name = "edtCreateDateT"
        Me.edtCreateDateT.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.edtCreateDateT.Properties.DisplayFormat.FormatString = "yyyy-MM-dd"
        Me.edtCreateDateT.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.edtCreateDateT.Properties.EditFormat.FormatString = "yyyy-MM"
        Me.edtCreateDateT.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.edtCreateDateT.Properties.Mask.EditMask = "yyyy-MM-dd"
        Me.edtCreateDateT.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edtCreateDateT.Size = New System.Drawing.Size(120, 21)
        Me.edtCreateDateT.TabIndex = 76
        '
        'edtPass
        '
        Me.edtPass.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.edtPass.Location = New System.Drawing.Point(747, 19)
        Me.edtPass.Name = "edtPass"
        Me.edtPass.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.edtPass.Size = New System.Drawing.Size(100, 21)
        Me.edtPass.TabIndex = 78
        '
        'btnAdmin
        '
        Me.btnAdmin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdmin.Location = New System.Drawing.Point(853, 18)
        Me.btnAdmin.Name = "btnAdmin"
        Me.btnAdmin.Size = New System.Drawing.Size(75, 23)
        Me.btnAdmin.TabIndex = 79
        Me.btnAdmin.Text = "管理员登录"
        '
        'ucFeedBack
        '
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Appearance.Options.UseBackColor = True
        Me.Appearance.Options.UseFont = True
        Me.Name = "ucFeedBack"
        Me.Size = New System.Drawing.Size(931, 580)
        Me.pnl.ResumeLayout(False)
        CType(Me.grdList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edtCreateBy.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edtStatus.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edtCreateDateF.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edtCreateDateF.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edtGroup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edtBRes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edtCreateDateT.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edtCreateDateT.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edtPass.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CGridControl1 As TMS.GUI.Control.CGridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents grdList As TMS.GUI.Control.CGridControl
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn6 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn7 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnAdd As TMS.GUI.Control.CAddButton
    Friend WithEvents CRefreshButton2 As TMS.GUI.Control.CRefreshButton
    Friend WithEvents edtCreateBy As TMS.GUI.Control.CComboBoxEdit
    Friend WithEvents lblCreateBy As System.Windows.Forms.Label
    Friend WithEvents edtCreateDateF As DevExpress.XtraEditors.DateEdit
    Friend WithEvents edtStatus As TMS.GUI.Control.CComboBoxEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblGroup As System.Windows.Forms.Label
    Friend WithEvents edtGroup As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents edtBRes As TMS.GUI.Control.CComboBoxEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents colGroup As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents edtCreateDateT As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GridColumn9 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnAdmin As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents edtPass As DevExpress.XtraEditors.TextEdit

End Class
