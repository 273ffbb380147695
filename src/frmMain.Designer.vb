<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form は dispose をオーバーライドして、コンポーネントのリストをクリーンアップします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
    Me.lstTask = New System.Windows.Forms.ListBox()
    Me.lstTaskHis = New System.Windows.Forms.ListBox()
    Me.lblMessage = New System.Windows.Forms.Label()
    Me.cmdClose = New System.Windows.Forms.Button()
    Me.cmdSearch = New System.Windows.Forms.Button()
    Me.chkStartUp = New System.Windows.Forms.CheckBox()
    Me.chkAutoRun = New System.Windows.Forms.CheckBox()
    Me.objTimer = New System.Windows.Forms.Timer(Me.components)
    Me.txtTimeNow = New System.Windows.Forms.TextBox()
    Me.txtTimePrev = New System.Windows.Forms.TextBox()
    Me.txtTimeNext = New System.Windows.Forms.TextBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.txtMinute = New System.Windows.Forms.TextBox()
    Me.chkTopMost = New System.Windows.Forms.CheckBox()
    Me.cmdExecute = New System.Windows.Forms.Button()
    Me.chkInvalid = New System.Windows.Forms.CheckBox()
    Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
    Me.lstAction = New System.Windows.Forms.ListBox()
    Me.objMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.objMenuOpenFolder = New System.Windows.Forms.ToolStripMenuItem()
    Me.objMenuOpenFile = New System.Windows.Forms.ToolStripMenuItem()
    Me.lstTrigger = New System.Windows.Forms.ListBox()
    Me.cmdPutTaskInfo = New System.Windows.Forms.Button()
    Me.cmdCreateBat = New System.Windows.Forms.Button()
    Me.cmdFolderOpenApp = New System.Windows.Forms.Button()
    Me.txtTaskName = New System.Windows.Forms.TextBox()
    Me.txtPrevCSVPut = New System.Windows.Forms.TextBox()
    Me.cmdDebugDelLogFile = New System.Windows.Forms.Button()
    Me.chkShowNextTime = New System.Windows.Forms.CheckBox()
    Me.chkShowNextTimeAll = New System.Windows.Forms.CheckBox()
    Me.cmdColor = New System.Windows.Forms.Button()
    Me.chkBatCallList = New System.Windows.Forms.CheckBox()
    Me.chkDetial = New System.Windows.Forms.CheckBox()
    Me.panDetail = New System.Windows.Forms.Panel()
    Me.chkDailyCSVPut = New System.Windows.Forms.CheckBox()
    Me.objMenu.SuspendLayout()
    Me.panDetail.SuspendLayout()
    Me.SuspendLayout()
    '
    'lstTask
    '
    Me.lstTask.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lstTask.FormattingEnabled = True
    Me.lstTask.Location = New System.Drawing.Point(6, 36)
    Me.lstTask.Name = "lstTask"
    Me.lstTask.Size = New System.Drawing.Size(360, 95)
    Me.lstTask.TabIndex = 0
    Me.lstTask.TabStop = False
    '
    'lstTaskHis
    '
    Me.lstTaskHis.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lstTaskHis.FormattingEnabled = True
    Me.lstTaskHis.Location = New System.Drawing.Point(372, 62)
    Me.lstTaskHis.Name = "lstTaskHis"
    Me.lstTaskHis.Size = New System.Drawing.Size(240, 69)
    Me.lstTaskHis.TabIndex = 1
    Me.lstTaskHis.TabStop = False
    Me.objToolTip.SetToolTip(Me.lstTaskHis, "History Of Task")
    '
    'lblMessage
    '
    Me.lblMessage.BackColor = System.Drawing.Color.Yellow
    Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblMessage.Location = New System.Drawing.Point(154, 82)
    Me.lblMessage.Name = "lblMessage"
    Me.lblMessage.Size = New System.Drawing.Size(292, 24)
    Me.lblMessage.TabIndex = 2
    Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'cmdClose
    '
    Me.cmdClose.BackColor = System.Drawing.Color.Silver
    Me.cmdClose.Location = New System.Drawing.Point(561, 4)
    Me.cmdClose.Name = "cmdClose"
    Me.cmdClose.Size = New System.Drawing.Size(51, 28)
    Me.cmdClose.TabIndex = 3
    Me.cmdClose.TabStop = False
    Me.cmdClose.Text = "Close"
    Me.cmdClose.UseVisualStyleBackColor = False
    '
    'cmdSearch
    '
    Me.cmdSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.cmdSearch.Location = New System.Drawing.Point(6, 2)
    Me.cmdSearch.Name = "cmdSearch"
    Me.cmdSearch.Size = New System.Drawing.Size(62, 28)
    Me.cmdSearch.TabIndex = 4
    Me.cmdSearch.TabStop = False
    Me.cmdSearch.Text = "Search"
    Me.cmdSearch.UseVisualStyleBackColor = False
    '
    'chkStartUp
    '
    Me.chkStartUp.AutoSize = True
    Me.chkStartUp.Location = New System.Drawing.Point(411, 9)
    Me.chkStartUp.Name = "chkStartUp"
    Me.chkStartUp.Size = New System.Drawing.Size(67, 19)
    Me.chkStartUp.TabIndex = 5
    Me.chkStartUp.Text = "StartUp"
    Me.objToolTip.SetToolTip(Me.chkStartUp, "Check to StartUp")
    Me.chkStartUp.UseVisualStyleBackColor = True
    '
    'chkAutoRun
    '
    Me.chkAutoRun.AutoSize = True
    Me.chkAutoRun.Location = New System.Drawing.Point(485, 9)
    Me.chkAutoRun.Name = "chkAutoRun"
    Me.chkAutoRun.Size = New System.Drawing.Size(76, 19)
    Me.chkAutoRun.TabIndex = 6
    Me.chkAutoRun.Text = "AutoRun"
    Me.chkAutoRun.UseVisualStyleBackColor = True
    '
    'txtTimeNow
    '
    Me.txtTimeNow.BackColor = System.Drawing.Color.Navy
    Me.txtTimeNow.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtTimeNow.ForeColor = System.Drawing.Color.White
    Me.txtTimeNow.Location = New System.Drawing.Point(77, 7)
    Me.txtTimeNow.Name = "txtTimeNow"
    Me.txtTimeNow.Size = New System.Drawing.Size(67, 21)
    Me.txtTimeNow.TabIndex = 7
    Me.txtTimeNow.TabStop = False
    Me.txtTimeNow.Text = "HH:mm"
    Me.txtTimeNow.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.objToolTip.SetToolTip(Me.txtTimeNow, "Now time")
    '
    'txtTimePrev
    '
    Me.txtTimePrev.BackColor = System.Drawing.Color.Green
    Me.txtTimePrev.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtTimePrev.ForeColor = System.Drawing.Color.White
    Me.txtTimePrev.Location = New System.Drawing.Point(178, 7)
    Me.txtTimePrev.Name = "txtTimePrev"
    Me.txtTimePrev.Size = New System.Drawing.Size(67, 21)
    Me.txtTimePrev.TabIndex = 8
    Me.txtTimePrev.TabStop = False
    Me.txtTimePrev.Text = "HH:mm"
    Me.txtTimePrev.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.objToolTip.SetToolTip(Me.txtTimePrev, "Prev Time")
    '
    'txtTimeNext
    '
    Me.txtTimeNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.txtTimeNext.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtTimeNext.ForeColor = System.Drawing.Color.White
    Me.txtTimeNext.Location = New System.Drawing.Point(271, 7)
    Me.txtTimeNext.Name = "txtTimeNext"
    Me.txtTimeNext.Size = New System.Drawing.Size(67, 21)
    Me.txtTimeNext.TabIndex = 9
    Me.txtTimeNext.TabStop = False
    Me.txtTimeNext.Text = "HH:mm"
    Me.txtTimeNext.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.objToolTip.SetToolTip(Me.txtTimeNext, "Next Time")
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(248, 11)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(21, 15)
    Me.Label1.TabIndex = 10
    Me.Label1.Text = ">>"
    '
    'txtMinute
    '
    Me.txtMinute.BackColor = System.Drawing.Color.White
    Me.txtMinute.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtMinute.ForeColor = System.Drawing.Color.Black
    Me.txtMinute.Location = New System.Drawing.Point(145, 7)
    Me.txtMinute.MaxLength = 2
    Me.txtMinute.Name = "txtMinute"
    Me.txtMinute.Size = New System.Drawing.Size(30, 21)
    Me.txtMinute.TabIndex = 11
    Me.txtMinute.TabStop = False
    Me.txtMinute.Text = "mm"
    Me.txtMinute.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'chkTopMost
    '
    Me.chkTopMost.AutoSize = True
    Me.chkTopMost.Location = New System.Drawing.Point(372, 258)
    Me.chkTopMost.Name = "chkTopMost"
    Me.chkTopMost.Size = New System.Drawing.Size(76, 19)
    Me.chkTopMost.TabIndex = 14
    Me.chkTopMost.Text = "TopMost"
    Me.chkTopMost.UseVisualStyleBackColor = True
    '
    'cmdExecute
    '
    Me.cmdExecute.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
    Me.cmdExecute.Location = New System.Drawing.Point(561, 253)
    Me.cmdExecute.Name = "cmdExecute"
    Me.cmdExecute.Size = New System.Drawing.Size(51, 26)
    Me.cmdExecute.TabIndex = 15
    Me.cmdExecute.TabStop = False
    Me.cmdExecute.Text = "Open"
    Me.objToolTip.SetToolTip(Me.cmdExecute, "Task Scheduler")
    Me.cmdExecute.UseVisualStyleBackColor = False
    '
    'chkInvalid
    '
    Me.chkInvalid.AutoSize = True
    Me.chkInvalid.Location = New System.Drawing.Point(341, 9)
    Me.chkInvalid.Name = "chkInvalid"
    Me.chkInvalid.Size = New System.Drawing.Size(63, 19)
    Me.chkInvalid.TabIndex = 16
    Me.chkInvalid.Text = "Invalid"
    Me.objToolTip.SetToolTip(Me.chkInvalid, "Show as Invalid")
    Me.chkInvalid.UseVisualStyleBackColor = True
    '
    'objToolTip
    '
    Me.objToolTip.BackColor = System.Drawing.SystemColors.ControlText
    Me.objToolTip.ForeColor = System.Drawing.SystemColors.HighlightText
    '
    'lstAction
    '
    Me.lstAction.ContextMenuStrip = Me.objMenu
    Me.lstAction.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.lstAction.FormattingEnabled = True
    Me.lstAction.ItemHeight = 12
    Me.lstAction.Location = New System.Drawing.Point(4, 57)
    Me.lstAction.Name = "lstAction"
    Me.lstAction.Size = New System.Drawing.Size(604, 52)
    Me.lstAction.TabIndex = 1
    Me.lstAction.TabStop = False
    Me.objToolTip.SetToolTip(Me.lstAction, "Action")
    '
    'objMenu
    '
    Me.objMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objMenuOpenFolder, Me.objMenuOpenFile})
    Me.objMenu.Name = "objMenu"
    Me.objMenu.Size = New System.Drawing.Size(158, 48)
    '
    'objMenuOpenFolder
    '
    Me.objMenuOpenFolder.Name = "objMenuOpenFolder"
    Me.objMenuOpenFolder.Size = New System.Drawing.Size(157, 22)
    Me.objMenuOpenFolder.Text = "Open Folder"
    '
    'objMenuOpenFile
    '
    Me.objMenuOpenFile.Name = "objMenuOpenFile"
    Me.objMenuOpenFile.Size = New System.Drawing.Size(157, 22)
    Me.objMenuOpenFile.Text = "Open File(*.bat)"
    '
    'lstTrigger
    '
    Me.lstTrigger.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.lstTrigger.FormattingEnabled = True
    Me.lstTrigger.ItemHeight = 12
    Me.lstTrigger.Location = New System.Drawing.Point(3, 3)
    Me.lstTrigger.Name = "lstTrigger"
    Me.lstTrigger.Size = New System.Drawing.Size(605, 52)
    Me.lstTrigger.TabIndex = 2
    Me.lstTrigger.TabStop = False
    Me.objToolTip.SetToolTip(Me.lstTrigger, "Trigger")
    '
    'cmdPutTaskInfo
    '
    Me.cmdPutTaskInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.cmdPutTaskInfo.Location = New System.Drawing.Point(518, 253)
    Me.cmdPutTaskInfo.Name = "cmdPutTaskInfo"
    Me.cmdPutTaskInfo.Size = New System.Drawing.Size(43, 26)
    Me.cmdPutTaskInfo.TabIndex = 19
    Me.cmdPutTaskInfo.TabStop = False
    Me.cmdPutTaskInfo.Text = "CSV"
    Me.objToolTip.SetToolTip(Me.cmdPutTaskInfo, "Put Task Scheduler To CSV")
    Me.cmdPutTaskInfo.UseVisualStyleBackColor = False
    '
    'cmdCreateBat
    '
    Me.cmdCreateBat.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.cmdCreateBat.Location = New System.Drawing.Point(6, 253)
    Me.cmdCreateBat.Name = "cmdCreateBat"
    Me.cmdCreateBat.Size = New System.Drawing.Size(43, 26)
    Me.cmdCreateBat.TabIndex = 20
    Me.cmdCreateBat.TabStop = False
    Me.cmdCreateBat.Text = "XML"
    Me.objToolTip.SetToolTip(Me.cmdCreateBat, "Create Bat File to TASK Schedule XML")
    Me.cmdCreateBat.UseVisualStyleBackColor = False
    '
    'cmdFolderOpenApp
    '
    Me.cmdFolderOpenApp.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
    Me.cmdFolderOpenApp.Location = New System.Drawing.Point(55, 253)
    Me.cmdFolderOpenApp.Name = "cmdFolderOpenApp"
    Me.cmdFolderOpenApp.Size = New System.Drawing.Size(59, 26)
    Me.cmdFolderOpenApp.TabIndex = 21
    Me.cmdFolderOpenApp.TabStop = False
    Me.cmdFolderOpenApp.Text = "Folder"
    Me.objToolTip.SetToolTip(Me.cmdFolderOpenApp, "Open App Folder")
    Me.cmdFolderOpenApp.UseVisualStyleBackColor = False
    '
    'txtTaskName
    '
    Me.txtTaskName.BackColor = System.Drawing.Color.Navy
    Me.txtTaskName.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtTaskName.ForeColor = System.Drawing.Color.White
    Me.txtTaskName.Location = New System.Drawing.Point(372, 35)
    Me.txtTaskName.Name = "txtTaskName"
    Me.txtTaskName.Size = New System.Drawing.Size(161, 21)
    Me.txtTaskName.TabIndex = 13
    Me.txtTaskName.TabStop = False
    Me.txtTaskName.Text = "-"
    Me.objToolTip.SetToolTip(Me.txtTaskName, "Select Task")
    '
    'txtPrevCSVPut
    '
    Me.txtPrevCSVPut.BackColor = System.Drawing.Color.Red
    Me.txtPrevCSVPut.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtPrevCSVPut.ForeColor = System.Drawing.Color.White
    Me.txtPrevCSVPut.Location = New System.Drawing.Point(198, 77)
    Me.txtPrevCSVPut.Name = "txtPrevCSVPut"
    Me.txtPrevCSVPut.Size = New System.Drawing.Size(120, 21)
    Me.txtPrevCSVPut.TabIndex = 23
    Me.txtPrevCSVPut.TabStop = False
    Me.objToolTip.SetToolTip(Me.txtPrevCSVPut, "Select Task")
    Me.txtPrevCSVPut.Visible = False
    '
    'cmdDebugDelLogFile
    '
    Me.cmdDebugDelLogFile.BackColor = System.Drawing.Color.Silver
    Me.cmdDebugDelLogFile.Location = New System.Drawing.Point(565, 83)
    Me.cmdDebugDelLogFile.Name = "cmdDebugDelLogFile"
    Me.cmdDebugDelLogFile.Size = New System.Drawing.Size(43, 26)
    Me.cmdDebugDelLogFile.TabIndex = 23
    Me.cmdDebugDelLogFile.TabStop = False
    Me.cmdDebugDelLogFile.Text = "Del"
    Me.objToolTip.SetToolTip(Me.cmdDebugDelLogFile, "Delete CSV")
    Me.cmdDebugDelLogFile.UseVisualStyleBackColor = False
    '
    'chkShowNextTime
    '
    Me.chkShowNextTime.AutoSize = True
    Me.chkShowNextTime.Location = New System.Drawing.Point(539, 37)
    Me.chkShowNextTime.Name = "chkShowNextTime"
    Me.chkShowNextTime.Size = New System.Drawing.Size(50, 19)
    Me.chkShowNextTime.TabIndex = 24
    Me.chkShowNextTime.Text = "Next"
    Me.objToolTip.SetToolTip(Me.chkShowNextTime, "Show When the next run is within 24 hours" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "UnMatch HH:mm")
    Me.chkShowNextTime.UseVisualStyleBackColor = True
    '
    'chkShowNextTimeAll
    '
    Me.chkShowNextTimeAll.AutoSize = True
    Me.chkShowNextTimeAll.Location = New System.Drawing.Point(597, 39)
    Me.chkShowNextTimeAll.Name = "chkShowNextTimeAll"
    Me.chkShowNextTimeAll.Size = New System.Drawing.Size(15, 14)
    Me.chkShowNextTimeAll.TabIndex = 25
    Me.objToolTip.SetToolTip(Me.chkShowNextTimeAll, "Show When the next run is within 24 hours All")
    Me.chkShowNextTimeAll.UseVisualStyleBackColor = True
    '
    'cmdColor
    '
    Me.cmdColor.BackColor = System.Drawing.SystemColors.Control
    Me.cmdColor.Location = New System.Drawing.Point(275, 253)
    Me.cmdColor.Name = "cmdColor"
    Me.cmdColor.Size = New System.Drawing.Size(51, 26)
    Me.cmdColor.TabIndex = 26
    Me.cmdColor.TabStop = False
    Me.cmdColor.Text = "Color"
    Me.objToolTip.SetToolTip(Me.cmdColor, "Delete CSV")
    Me.cmdColor.UseVisualStyleBackColor = False
    '
    'chkBatCallList
    '
    Me.chkBatCallList.AutoSize = True
    Me.chkBatCallList.Location = New System.Drawing.Point(332, 258)
    Me.chkBatCallList.Name = "chkBatCallList"
    Me.chkBatCallList.Size = New System.Drawing.Size(34, 19)
    Me.chkBatCallList.TabIndex = 27
    Me.chkBatCallList.TabStop = False
    Me.chkBatCallList.Text = "C"
    Me.objToolTip.SetToolTip(Me.chkBatCallList, "Put Bat Call List ")
    Me.chkBatCallList.UseVisualStyleBackColor = True
    '
    'chkDetial
    '
    Me.chkDetial.AutoSize = True
    Me.chkDetial.Location = New System.Drawing.Point(455, 258)
    Me.chkDetial.Name = "chkDetial"
    Me.chkDetial.Size = New System.Drawing.Size(57, 19)
    Me.chkDetial.TabIndex = 17
    Me.chkDetial.Text = "Detial"
    Me.chkDetial.UseVisualStyleBackColor = True
    '
    'panDetail
    '
    Me.panDetail.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.panDetail.Controls.Add(Me.txtPrevCSVPut)
    Me.panDetail.Controls.Add(Me.lstTrigger)
    Me.panDetail.Controls.Add(Me.cmdDebugDelLogFile)
    Me.panDetail.Controls.Add(Me.lstAction)
    Me.panDetail.Location = New System.Drawing.Point(2, 135)
    Me.panDetail.Name = "panDetail"
    Me.panDetail.Size = New System.Drawing.Size(614, 116)
    Me.panDetail.TabIndex = 18
    '
    'chkDailyCSVPut
    '
    Me.chkDailyCSVPut.AutoSize = True
    Me.chkDailyCSVPut.Location = New System.Drawing.Point(119, 258)
    Me.chkDailyCSVPut.Name = "chkDailyCSVPut"
    Me.chkDailyCSVPut.Size = New System.Drawing.Size(104, 19)
    Me.chkDailyCSVPut.TabIndex = 22
    Me.chkDailyCSVPut.Text = "Daily CSV Put "
    Me.chkDailyCSVPut.UseVisualStyleBackColor = True
    '
    'frmMain
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(620, 281)
    Me.Controls.Add(Me.chkBatCallList)
    Me.Controls.Add(Me.cmdColor)
    Me.Controls.Add(Me.chkShowNextTimeAll)
    Me.Controls.Add(Me.chkShowNextTime)
    Me.Controls.Add(Me.chkDailyCSVPut)
    Me.Controls.Add(Me.cmdPutTaskInfo)
    Me.Controls.Add(Me.panDetail)
    Me.Controls.Add(Me.chkDetial)
    Me.Controls.Add(Me.chkInvalid)
    Me.Controls.Add(Me.cmdExecute)
    Me.Controls.Add(Me.chkTopMost)
    Me.Controls.Add(Me.txtTaskName)
    Me.Controls.Add(Me.txtMinute)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.txtTimeNext)
    Me.Controls.Add(Me.txtTimePrev)
    Me.Controls.Add(Me.txtTimeNow)
    Me.Controls.Add(Me.chkAutoRun)
    Me.Controls.Add(Me.chkStartUp)
    Me.Controls.Add(Me.cmdSearch)
    Me.Controls.Add(Me.cmdClose)
    Me.Controls.Add(Me.lblMessage)
    Me.Controls.Add(Me.lstTaskHis)
    Me.Controls.Add(Me.lstTask)
    Me.Controls.Add(Me.cmdFolderOpenApp)
    Me.Controls.Add(Me.cmdCreateBat)
    Me.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.MaximizeBox = False
    Me.Name = "frmMain"
    Me.Text = "briraLix"
    Me.objMenu.ResumeLayout(False)
    Me.panDetail.ResumeLayout(False)
    Me.panDetail.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

End Sub
    Friend WithEvents lstTask As System.Windows.Forms.ListBox
    Friend WithEvents lstTaskHis As System.Windows.Forms.ListBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents chkStartUp As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoRun As System.Windows.Forms.CheckBox
    Friend WithEvents objTimer As System.Windows.Forms.Timer
    Friend WithEvents txtTimeNow As System.Windows.Forms.TextBox
    Friend WithEvents txtTimePrev As System.Windows.Forms.TextBox
    Friend WithEvents txtTimeNext As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMinute As System.Windows.Forms.TextBox
    Friend WithEvents chkTopMost As System.Windows.Forms.CheckBox
    Friend WithEvents cmdExecute As System.Windows.Forms.Button
    Friend WithEvents objToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents chkInvalid As System.Windows.Forms.CheckBox
    Friend WithEvents chkDetial As System.Windows.Forms.CheckBox
    Friend WithEvents panDetail As System.Windows.Forms.Panel
    Friend WithEvents lstTrigger As System.Windows.Forms.ListBox
    Friend WithEvents lstAction As System.Windows.Forms.ListBox
    Friend WithEvents cmdPutTaskInfo As System.Windows.Forms.Button
    Friend WithEvents objMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents objMenuOpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdCreateBat As System.Windows.Forms.Button
    Friend WithEvents cmdFolderOpenApp As System.Windows.Forms.Button
    Friend WithEvents objMenuOpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkDailyCSVPut As System.Windows.Forms.CheckBox
    Friend WithEvents txtPrevCSVPut As System.Windows.Forms.TextBox
    Friend WithEvents txtTaskName As System.Windows.Forms.TextBox
    Friend WithEvents cmdDebugDelLogFile As System.Windows.Forms.Button
    Friend WithEvents chkShowNextTime As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowNextTimeAll As System.Windows.Forms.CheckBox
    Friend WithEvents cmdColor As System.Windows.Forms.Button
    Friend WithEvents chkBatCallList As System.Windows.Forms.CheckBox

End Class
