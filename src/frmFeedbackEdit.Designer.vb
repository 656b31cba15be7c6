<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFeedbackEdit
    Inherits TMS.GUI.Control.CBaseForm

    'XtraForm 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.edtPhone = New TMS.GUI.Control.CTextEdit()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.edtType = New TMS.GUI.Control.CComboBoxEdit()
        Me.edtModel = New TMS.GUI.Control.CComboBoxEdit()
        Me.edtDesc = New TMS.GUI.Control.CMemoEdit()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.CTextEdit5 = New TMS.GUI.Control.CTextEdit()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.CTextEdit21 = New TMS.GUI.Control.CTextEdit()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.edtStatus = New TMS.GUI.Control.CTextEdit()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSubmit = New TMS.GUI.Control.CButton()
        Me.pnl2 = New System.Windows.Forms.Panel()
        Me.btnPic1 = New TMS.GUI.Control.CButton()
        Me.pnl1 = New System.Windows.Forms.Panel()
        Me.btnClose = New TMS.GUI.Control.CButton()
        Me.btnCancel = New TMS.GUI.Control.CButton()
        Me.btnPic2 = New TMS.GUI.Control.CButton()
        Me.edtContent = New TMS.GUI.Control.CMemoEdit()
        Me.btnRes = New TMS.GUI.Control.CButton()
        Me.pnl3 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnDo = New TMS.GUI.Control.CButton()
        Me.btnFinish = New TMS.GUI.Control.CButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CTextEdit1 = New TMS.GUI.Control.CTextEdit()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CTextEdit2 = New TMS.GUI.Control.CTextEdit()
        CType(Me.edtPhone.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edtType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edtModel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edtDesc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CTextEdit5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CTextEdit21.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edtStatus.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edtContent.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.CTextEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CTextEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 26)
        Me.Label4.TabIndex = 259
        Me.Label4.Text = "类型*"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'edtPhone
        '
        Me.edtPhone.EnterMoveNextControl = True
        Me.edtPhone.Location = New System.Drawing.Point(106, 503)
        Me.edtPhone.Margin = New System.Windows.Forms.Padding(2)
        Me.edtPhone.Name = "edtPhone"
        Me.edtPhone.Size = New System.Drawing.Size(184, 21)
        Me.edtPhone.TabIndex = 281
        Me.edtPhone.Tag = "D_FEEDBACK.PHONE"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(12, 38)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(71, 26)
        Me.Label17.TabIndex = 287
        Me.Label17.Text = "模块*"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(12, 500)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(71, 26)
        Me.Label19.TabIndex = 286
        Me.Label19.Text = "联系方式"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'edtType
        '
        Me.edtType.EditValue = ""
        Me.edtType.EnterMoveNextControl = True
        Me.edtType.Location = New System.Drawing.Point(106, 12)
        Me.edtType.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.edtType.Name = "edtType"
        Me.edtType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.edtType.Properties.Items.AddRange(New Object() {"操作咨询", "新增需求", "系统BUG"})
        Me.edtType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.edtType.Size = New System.Drawing.Size(184, 21)
        Me.edtType.TabIndex = 1
        Me.edtType.Tag = "D_FEEDBACK.TYPE"
        Me.edtType.TypeCode = ""
        '
        'edtModel
        '
        Me.edtModel.EditValue = ""
        Me.edtModel.EnterMoveNextControl = True
        Me.edtModel.Location = New System.Drawing.Point(106, 41)
        Me.edtModel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.edtModel.Name = "edtModel"
        Me.edtModel.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.edtModel.Properties.DropDownRows = 30
        Me.edtModel.Size = New System.Drawing.Size(184, 21)
        Me.edtModel.TabIndex = 331
        Me.edtModel.Tag = "D_FEEDBACK.MODEL_NAME"
        Me.edtModel.TypeCode = ""
        '
        'edtDesc
        '
        Me.edtDesc.EditValue = ""
        Me.edtDesc.Location = New System.Drawing.Point(106, 69)
        Me.edtDesc.Name = "edtDesc"
        Me.edtDesc.Size = New System.Drawing.Size(404, 101)
        Me.edtDesc.TabIndex = 332
        Me.edtDesc.Tag = "D_FEEDBACK.QUES_DESC"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(12, 66)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(71, 26)
        Me.Label38.TabIndex = 287
        Me.Label38.Text = "详细描述*"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CTextEdit5
        '
        Me.CTextEdit5.EnterMoveNextControl = True
        Me.CTextEdit5.Location = New System.Drawing.Point(106, 528)
        Me.CTextEdit5.Margin = New System.Windows.Forms.Padding(2)
        Me.CTextEdit5.Name = "CTextEdit5"
        Me.CTextEdit5.Properties.ReadOnly = True
        Me.CTextEdit5.Size = New System.Drawing.Size(184, 21)
        Me.CTextEdit5.TabIndex = 333
        Me.CTextEdit5.Tag = "D_FEEDBACK.CREATE_BY"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(12, 525)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(71, 26)
        Me.Label39.TabIndex = 334
        Me.Label39.Text = "提交人"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CTextEdit21
        '
        Me.CTextEdit21.EnterMoveNextControl = True
        Me.CTextEdit21.Location = New System.Drawing.Point(106, 553)
        Me.CTextEdit21.Margin = New System.Windows.Forms.Padding(2)
        Me.CTextEdit21.Name = "CTextEdit21"
        Me.CTextEdit21.Properties.ReadOnly = True
        Me.CTextEdit21.Size = New System.Drawing.Size(184, 21)
        Me.CTextEdit21.TabIndex = 335
        Me.CTextEdit21.Tag = "D_FEEDBACK.CREATE_DATE"
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(12, 550)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(71, 26)
        Me.Label40.TabIndex = 336
        Me.Label40.Text = "提交时间"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'edtStatus
        '
        Me.edtStatus.EnterMoveNextControl = True
        Me.edtStatus.Location = New System.Drawing.Point(106, 578)
        Me.edtStatus.Margin = New System.Windows.Forms.Padding(2)
        Me.edtStatus.Name = "edtStatus"
        Me.edtStatus.Properties.ReadOnly = True
        Me.edtStatus.Size = New System.Drawing.Size(184, 21)
        Me.edtStatus.TabIndex = 337
        Me.edtStatus.Tag = "D_FEEDBACK.STATUS"
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(12, 575)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(71, 26)
        Me.Label41.TabIndex = 338
        Me.Label41.Text = "处理状态"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Location = New System.Drawing.Point(530, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1, 640)
        Me.Label2.TabIndex = 345
        '
        'btnSubmit
        '
        Me.btnSubmit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSubmit.Location = New System.Drawing.Point(450, 623)
        Me.btnSubmit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(60, 26)
        Me.btnSubmit.TabIndex = 346
        Me.btnSubmit.Text = "提交"
        Me.btnSubmit.Visible = False
        '
        'pnl2
        '
        Me.pnl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl2.AutoScroll = True
        Me.pnl2.Location = New System.Drawing.Point(537, 9)
        Me.pnl2.Name = "pnl2"
        Me.pnl2.Size = New System.Drawing.Size(542, 417)
        Me.pnl2.TabIndex = 347
        '
        'btnPic1
        '
        Me.btnPic1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPic1.Location = New System.Drawing.Point(15, 176)
        Me.btnPic1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnPic1.Name = "btnPic1"
        Me.btnPic1.Size = New System.Drawing.Size(60, 26)
        Me.btnPic1.TabIndex = 346
        Me.btnPic1.Text = "添加截图"
        '
        'pnl1
        '
        Me.pnl1.AutoScroll = True
        Me.pnl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl1.Location = New System.Drawing.Point(106, 176)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(404, 322)
        Me.pnl1.TabIndex = 348
        '
        'btnClose
        '
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.Location = New System.Drawing.Point(318, 623)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 26)
        Me.btnClose.TabIndex = 346
        Me.btnClose.Text = "关闭事件"
        Me.btnClose.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.Location = New System.Drawing.Point(384, 623)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 26)
        Me.btnCancel.TabIndex = 346
        Me.btnCancel.Text = "撤销事件"
        Me.btnCancel.Visible = False
        '
        'btnPic2
        '
        Me.btnPic2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPic2.Location = New System.Drawing.Point(269, 9)
        Me.btnPic2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnPic2.Name = "btnPic2"
        Me.btnPic2.Size = New System.Drawing.Size(60, 20)
        Me.btnPic2.TabIndex = 346
        Me.btnPic2.Text = "添加截图"
        '
        'edtContent
        '
        Me.edtContent.Location = New System.Drawing.Point(5, 35)
        Me.edtContent.Name = "edtContent"
        Me.edtContent.Properties.LookAndFeel.SkinName = "Lilian"
        Me.edtContent.Size = New System.Drawing.Size(258, 149)
        Me.edtContent.TabIndex = 350
        Me.edtContent.Tag = ""
        '
        'btnRes
        '
        Me.btnRes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRes.Location = New System.Drawing.Point(480, 191)
        Me.btnRes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnRes.Name = "btnRes"
        Me.btnRes.Size = New System.Drawing.Size(60, 26)
        Me.btnRes.TabIndex = 346
        Me.btnRes.Text = "发送"
        '
        'pnl3
        '
        Me.pnl3.AutoScroll = True
        Me.pnl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl3.Location = New System.Drawing.Point(269, 35)
        Me.pnl3.Name = "pnl3"
        Me.pnl3.Size = New System.Drawing.Size(271, 149)
        Me.pnl3.TabIndex = 349
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(2, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 20)
        Me.Label1.TabIndex = 349
        Me.Label1.Text = "留言*"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Location = New System.Drawing.Point(5, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(535, 1)
        Me.Panel2.TabIndex = 348
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.pnl3)
        Me.Panel1.Controls.Add(Me.btnRes)
        Me.Panel1.Controls.Add(Me.edtContent)
        Me.Panel1.Controls.Add(Me.btnPic2)
        Me.Panel1.Location = New System.Drawing.Point(533, 432)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(546, 222)
        Me.Panel1.TabIndex = 351
        '
        'btnDo
        '
        Me.btnDo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDo.Location = New System.Drawing.Point(384, 589)
        Me.btnDo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnDo.Name = "btnDo"
        Me.btnDo.Size = New System.Drawing.Size(60, 26)
        Me.btnDo.TabIndex = 346
        Me.btnDo.Text = "开始处理"
        Me.btnDo.Visible = False
        '
        'btnFinish
        '
        Me.btnFinish.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFinish.Location = New System.Drawing.Point(450, 589)
        Me.btnFinish.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(60, 26)
        Me.btnFinish.TabIndex = 346
        Me.btnFinish.Text = "处理完毕"
        Me.btnFinish.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 600)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 26)
        Me.Label3.TabIndex = 338
        Me.Label3.Text = "处理人"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CTextEdit1
        '
        Me.CTextEdit1.EnterMoveNextControl = True
        Me.CTextEdit1.Location = New System.Drawing.Point(106, 603)
        Me.CTextEdit1.Margin = New System.Windows.Forms.Padding(2)
        Me.CTextEdit1.Name = "CTextEdit1"
        Me.CTextEdit1.Properties.ReadOnly = True
        Me.CTextEdit1.Size = New System.Drawing.Size(184, 21)
        Me.CTextEdit1.TabIndex = 337
        Me.CTextEdit1.Tag = "D_FEEDBACK.FINISH_BY"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 625)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 26)
        Me.Label5.TabIndex = 338
        Me.Label5.Text = "处理完毕时间"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CTextEdit2
        '
        Me.CTextEdit2.EnterMoveNextControl = True
        Me.CTextEdit2.Location = New System.Drawing.Point(106, 628)
        Me.CTextEdit2.Margin = New System.Windows.Forms.Padding(2)
        Me.CTextEdit2.Name = "CTextEdit2"
        Me.CTextEdit2.Properties.ReadOnly = True
        Me.CTextEdit2.Size = New System.Drawing.Size(184, 21)
        Me.CTextEdit2.TabIndex = 337
        Me.CTextEdit2.Tag = "D_FEEDBACK.FINISH_DATE"
        '
        'frmFeedbackEdit
        '
        Me.Appearance.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1083, 659)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnl1)
        Me.Controls.Add(Me.pnl2)
        Me.Controls.Add(Me.btnPic1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnFinish)
        Me.Controls.Add(Me.btnDo)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CTextEdit2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CTextEdit1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.edtStatus)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.CTextEdit21)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.CTextEdit5)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.edtDesc)
        Me.Controls.Add(Me.edtModel)
        Me.Controls.Add(Me.edtType)
        Me.Controls.Add(Me.edtPhone)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.LookAndFeel.SkinName = "Lilian"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmFeedbackEdit"
        Me.Text = "问题反馈"
        CType(Me.edtPhone.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edtType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edtModel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edtDesc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CTextEdit5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CTextEdit21.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edtStatus.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edtContent.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.CTextEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CTextEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents edtPhone As TMS.GUI.Control.CTextEdit
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents edtType As TMS.GUI.Control.CComboBoxEdit
    Friend WithEvents edtModel As TMS.GUI.Control.CComboBoxEdit
    Friend WithEvents edtDesc As TMS.GUI.Control.CMemoEdit
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents CTextEdit5 As TMS.GUI.Control.CTextEdit
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents CTextEdit21 As TMS.GUI.Control.CTextEdit
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents edtStatus As TMS.GUI.Control.CTextEdit
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSubmit As TMS.GUI.Control.CButton
    Friend WithEvents pnl2 As System.Windows.Forms.Panel
    Friend WithEvents btnPic1 As TMS.GUI.Control.CButton
    Friend WithEvents pnl1 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As TMS.GUI.Control.CButton
    Friend WithEvents btnCancel As TMS.GUI.Control.CButton
    Friend WithEvents btnPic2 As TMS.GUI.Control.CButton
    Friend WithEvents edtContent As TMS.GUI.Control.CMemoEdit
    Friend WithEvents btnRes As TMS.GUI.Control.CButton
    Friend WithEvents pnl3 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnDo As TMS.GUI.Control.CButton
    Friend WithEvents btnFinish As TMS.GUI.Control.CButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CTextEdit1 As TMS.GUI.Control.CTextEdit
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CTextEdit2 As TMS.GUI.Control.CTextEdit
End Class
