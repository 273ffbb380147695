<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmColor
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label03 = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.Label208 = New System.Windows.Forms.Label()
        Me.Label207 = New System.Windows.Forms.Label()
        Me.Label202 = New System.Windows.Forms.Label()
        Me.Label204 = New System.Windows.Forms.Label()
        Me.Label201 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label203 = New System.Windows.Forms.Label()
        Me.Label04 = New System.Windows.Forms.Label()
        Me.Label205 = New System.Windows.Forms.Label()
        Me.Label05 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label01 = New System.Windows.Forms.Label()
        Me.Label200 = New System.Windows.Forms.Label()
        Me.Label06 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label206 = New System.Windows.Forms.Label()
        Me.Label09 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label08 = New System.Windows.Forms.Label()
        Me.Label02 = New System.Windows.Forms.Label()
        Me.Label07 = New System.Windows.Forms.Label()
        Me.lblChangeBefore = New System.Windows.Forms.Label()
        Me.cmdUpdateColor = New System.Windows.Forms.Button()
        Me.lblTaskActionSt = New System.Windows.Forms.Label()
        Me.lblTaskCompleted = New System.Windows.Forms.Label()
        Me.lblTaskRunning = New System.Windows.Forms.Label()
        Me.lblDayToDay = New System.Windows.Forms.Label()
        Me.lblDayPrev1 = New System.Windows.Forms.Label()
        Me.lblDayPrev2 = New System.Windows.Forms.Label()
        Me.lblSelected = New System.Windows.Forms.Label()
        Me.lblChangeUpdateMessage = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDayPrev2_Read = New System.Windows.Forms.Label()
        Me.lblDayPrev1_Read = New System.Windows.Forms.Label()
        Me.lblDayToDay_Read = New System.Windows.Forms.Label()
        Me.lblTaskRunning_Read = New System.Windows.Forms.Label()
        Me.lblTaskCompleted_Read = New System.Windows.Forms.Label()
        Me.lblTaskActionSt_Read = New System.Windows.Forms.Label()
        Me.cmdRead = New System.Windows.Forms.Button()
        Me.cmdDefault = New System.Windows.Forms.Button()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label107
        '
        Me.Label107.BackColor = System.Drawing.Color.Red
        Me.Label107.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label107.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label107.ForeColor = System.Drawing.Color.Blue
        Me.Label107.Location = New System.Drawing.Point(350, 272)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(102, 22)
        Me.Label107.TabIndex = 114
        Me.Label107.Text = "Sample"
        Me.Label107.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label104
        '
        Me.Label104.BackColor = System.Drawing.Color.Yellow
        Me.Label104.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label104.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label104.Location = New System.Drawing.Point(350, 193)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(102, 22)
        Me.Label104.TabIndex = 113
        Me.Label104.Text = "Sample"
        Me.Label104.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label03
        '
        Me.Label03.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label03.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label03.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label03.Location = New System.Drawing.Point(242, 141)
        Me.Label03.Name = "Label03"
        Me.Label03.Size = New System.Drawing.Size(102, 22)
        Me.Label03.TabIndex = 112
        Me.Label03.Text = "Sample"
        Me.Label03.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Silver
        Me.cmdClose.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(474, 1)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(89, 35)
        Me.cmdClose.TabIndex = 111
        Me.cmdClose.TabStop = False
        Me.cmdClose.Text = "No Save Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'Label208
        '
        Me.Label208.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label208.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label208.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label208.ForeColor = System.Drawing.Color.White
        Me.Label208.Location = New System.Drawing.Point(459, 299)
        Me.Label208.Name = "Label208"
        Me.Label208.Size = New System.Drawing.Size(102, 22)
        Me.Label208.TabIndex = 110
        Me.Label208.Text = "Sample"
        Me.Label208.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label207
        '
        Me.Label207.BackColor = System.Drawing.Color.Fuchsia
        Me.Label207.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label207.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label207.ForeColor = System.Drawing.Color.White
        Me.Label207.Location = New System.Drawing.Point(459, 272)
        Me.Label207.Name = "Label207"
        Me.Label207.Size = New System.Drawing.Size(102, 22)
        Me.Label207.TabIndex = 109
        Me.Label207.Text = "Sample"
        Me.Label207.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label202
        '
        Me.Label202.BackColor = System.Drawing.Color.Blue
        Me.Label202.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label202.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label202.ForeColor = System.Drawing.Color.White
        Me.Label202.Location = New System.Drawing.Point(459, 141)
        Me.Label202.Name = "Label202"
        Me.Label202.Size = New System.Drawing.Size(102, 22)
        Me.Label202.TabIndex = 108
        Me.Label202.Text = "Sample"
        Me.Label202.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label204
        '
        Me.Label204.BackColor = System.Drawing.Color.Navy
        Me.Label204.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label204.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label204.ForeColor = System.Drawing.Color.White
        Me.Label204.Location = New System.Drawing.Point(459, 193)
        Me.Label204.Name = "Label204"
        Me.Label204.Size = New System.Drawing.Size(102, 22)
        Me.Label204.TabIndex = 107
        Me.Label204.Text = "Sample"
        Me.Label204.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label201
        '
        Me.Label201.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label201.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label201.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label201.ForeColor = System.Drawing.Color.White
        Me.Label201.Location = New System.Drawing.Point(459, 114)
        Me.Label201.Name = "Label201"
        Me.Label201.Size = New System.Drawing.Size(102, 22)
        Me.Label201.TabIndex = 106
        Me.Label201.Text = "Sample"
        Me.Label201.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label102
        '
        Me.Label102.BackColor = System.Drawing.Color.Yellow
        Me.Label102.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label102.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label102.ForeColor = System.Drawing.Color.Blue
        Me.Label102.Location = New System.Drawing.Point(350, 141)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(102, 22)
        Me.Label102.TabIndex = 105
        Me.Label102.Text = "Sample"
        Me.Label102.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label108
        '
        Me.Label108.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label108.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label108.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label108.ForeColor = System.Drawing.Color.White
        Me.Label108.Location = New System.Drawing.Point(350, 299)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(102, 22)
        Me.Label108.TabIndex = 104
        Me.Label108.Text = "Sample"
        Me.Label108.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label105
        '
        Me.Label105.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label105.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label105.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label105.ForeColor = System.Drawing.Color.Blue
        Me.Label105.Location = New System.Drawing.Point(350, 219)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(102, 22)
        Me.Label105.TabIndex = 103
        Me.Label105.Text = "Sample"
        Me.Label105.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(221, 59)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(152, 15)
        Me.Label18.TabIndex = 102
        Me.Label18.Text = "■Select Click Color Change"
        '
        'Label203
        '
        Me.Label203.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label203.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label203.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label203.ForeColor = System.Drawing.Color.White
        Me.Label203.Location = New System.Drawing.Point(459, 167)
        Me.Label203.Name = "Label203"
        Me.Label203.Size = New System.Drawing.Size(102, 22)
        Me.Label203.TabIndex = 101
        Me.Label203.Text = "Sample"
        Me.Label203.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label04
        '
        Me.Label04.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label04.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label04.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label04.Location = New System.Drawing.Point(242, 167)
        Me.Label04.Name = "Label04"
        Me.Label04.Size = New System.Drawing.Size(102, 22)
        Me.Label04.TabIndex = 100
        Me.Label04.Text = "Sample"
        Me.Label04.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label205
        '
        Me.Label205.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label205.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label205.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label205.Location = New System.Drawing.Point(459, 219)
        Me.Label205.Name = "Label205"
        Me.Label205.Size = New System.Drawing.Size(102, 22)
        Me.Label205.TabIndex = 99
        Me.Label205.Text = "Sample"
        Me.Label205.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label05
        '
        Me.Label05.BackColor = System.Drawing.SystemColors.Desktop
        Me.Label05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label05.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label05.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label05.Location = New System.Drawing.Point(242, 193)
        Me.Label05.Name = "Label05"
        Me.Label05.Size = New System.Drawing.Size(102, 22)
        Me.Label05.TabIndex = 98
        Me.Label05.Text = "Sample"
        Me.Label05.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label103
        '
        Me.Label103.BackColor = System.Drawing.Color.Yellow
        Me.Label103.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label103.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label103.ForeColor = System.Drawing.Color.Red
        Me.Label103.Location = New System.Drawing.Point(350, 167)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(102, 22)
        Me.Label103.TabIndex = 97
        Me.Label103.Text = "Sample"
        Me.Label103.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label01
        '
        Me.Label01.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label01.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label01.Location = New System.Drawing.Point(242, 88)
        Me.Label01.Name = "Label01"
        Me.Label01.Size = New System.Drawing.Size(102, 22)
        Me.Label01.TabIndex = 96
        Me.Label01.Text = "Sample"
        Me.Label01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label200
        '
        Me.Label200.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label200.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label200.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label200.Location = New System.Drawing.Point(459, 88)
        Me.Label200.Name = "Label200"
        Me.Label200.Size = New System.Drawing.Size(102, 22)
        Me.Label200.TabIndex = 95
        Me.Label200.Text = "Sample"
        Me.Label200.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label06
        '
        Me.Label06.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label06.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label06.ForeColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label06.Location = New System.Drawing.Point(242, 219)
        Me.Label06.Name = "Label06"
        Me.Label06.Size = New System.Drawing.Size(102, 22)
        Me.Label06.TabIndex = 94
        Me.Label06.Text = "Sample"
        Me.Label06.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label101
        '
        Me.Label101.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label101.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label101.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label101.Location = New System.Drawing.Point(350, 114)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(102, 22)
        Me.Label101.TabIndex = 93
        Me.Label101.Text = "Sample"
        Me.Label101.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label100
        '
        Me.Label100.BackColor = System.Drawing.SystemColors.Info
        Me.Label100.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label100.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label100.ForeColor = System.Drawing.SystemColors.InfoText
        Me.Label100.Location = New System.Drawing.Point(350, 88)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(102, 22)
        Me.Label100.TabIndex = 92
        Me.Label100.Text = "Sample"
        Me.Label100.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label206
        '
        Me.Label206.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label206.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label206.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label206.ForeColor = System.Drawing.Color.White
        Me.Label206.Location = New System.Drawing.Point(459, 246)
        Me.Label206.Name = "Label206"
        Me.Label206.Size = New System.Drawing.Size(102, 22)
        Me.Label206.TabIndex = 91
        Me.Label206.Text = "Sample"
        Me.Label206.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label09
        '
        Me.Label09.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label09.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label09.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label09.Location = New System.Drawing.Point(242, 299)
        Me.Label09.Name = "Label09"
        Me.Label09.Size = New System.Drawing.Size(102, 22)
        Me.Label09.TabIndex = 90
        Me.Label09.Text = "Sample"
        Me.Label09.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label106
        '
        Me.Label106.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label106.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label106.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label106.ForeColor = System.Drawing.Color.Blue
        Me.Label106.Location = New System.Drawing.Point(350, 246)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(102, 22)
        Me.Label106.TabIndex = 89
        Me.Label106.Text = "Sample"
        Me.Label106.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label08
        '
        Me.Label08.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label08.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label08.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label08.Location = New System.Drawing.Point(242, 272)
        Me.Label08.Name = "Label08"
        Me.Label08.Size = New System.Drawing.Size(102, 22)
        Me.Label08.TabIndex = 88
        Me.Label08.Text = "Sample"
        Me.Label08.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label02
        '
        Me.Label02.BackColor = System.Drawing.Color.White
        Me.Label02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label02.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label02.Location = New System.Drawing.Point(242, 114)
        Me.Label02.Name = "Label02"
        Me.Label02.Size = New System.Drawing.Size(102, 22)
        Me.Label02.TabIndex = 87
        Me.Label02.Text = "Sample"
        Me.Label02.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label07
        '
        Me.Label07.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Label07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label07.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label07.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label07.Location = New System.Drawing.Point(242, 246)
        Me.Label07.Name = "Label07"
        Me.Label07.Size = New System.Drawing.Size(102, 22)
        Me.Label07.TabIndex = 86
        Me.Label07.Text = "Sample"
        Me.Label07.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChangeBefore
        '
        Me.lblChangeBefore.BackColor = System.Drawing.Color.White
        Me.lblChangeBefore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChangeBefore.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChangeBefore.ForeColor = System.Drawing.Color.Black
        Me.lblChangeBefore.Location = New System.Drawing.Point(379, 55)
        Me.lblChangeBefore.Name = "lblChangeBefore"
        Me.lblChangeBefore.Size = New System.Drawing.Size(102, 22)
        Me.lblChangeBefore.TabIndex = 85
        Me.lblChangeBefore.Text = "Change Before"
        Me.lblChangeBefore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdUpdateColor
        '
        Me.cmdUpdateColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdUpdateColor.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdUpdateColor.Location = New System.Drawing.Point(379, 1)
        Me.cmdUpdateColor.Name = "cmdUpdateColor"
        Me.cmdUpdateColor.Size = New System.Drawing.Size(89, 35)
        Me.cmdUpdateColor.TabIndex = 115
        Me.cmdUpdateColor.TabStop = False
        Me.cmdUpdateColor.Text = "Save Close"
        Me.cmdUpdateColor.UseVisualStyleBackColor = False
        '
        'lblTaskActionSt
        '
        Me.lblTaskActionSt.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblTaskActionSt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaskActionSt.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaskActionSt.Location = New System.Drawing.Point(53, 193)
        Me.lblTaskActionSt.Name = "lblTaskActionSt"
        Me.lblTaskActionSt.Size = New System.Drawing.Size(99, 22)
        Me.lblTaskActionSt.TabIndex = 116
        Me.lblTaskActionSt.Text = "Action Start"
        Me.lblTaskActionSt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTaskCompleted
        '
        Me.lblTaskCompleted.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblTaskCompleted.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaskCompleted.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaskCompleted.Location = New System.Drawing.Point(53, 219)
        Me.lblTaskCompleted.Name = "lblTaskCompleted"
        Me.lblTaskCompleted.Size = New System.Drawing.Size(99, 22)
        Me.lblTaskCompleted.TabIndex = 117
        Me.lblTaskCompleted.Text = "Completed"
        Me.lblTaskCompleted.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTaskRunning
        '
        Me.lblTaskRunning.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblTaskRunning.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaskRunning.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaskRunning.Location = New System.Drawing.Point(53, 246)
        Me.lblTaskRunning.Name = "lblTaskRunning"
        Me.lblTaskRunning.Size = New System.Drawing.Size(99, 22)
        Me.lblTaskRunning.TabIndex = 118
        Me.lblTaskRunning.Text = "Running"
        Me.lblTaskRunning.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDayToDay
        '
        Me.lblDayToDay.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblDayToDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDayToDay.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDayToDay.Location = New System.Drawing.Point(53, 88)
        Me.lblDayToDay.Name = "lblDayToDay"
        Me.lblDayToDay.Size = New System.Drawing.Size(99, 22)
        Me.lblDayToDay.TabIndex = 119
        Me.lblDayToDay.Text = "ToDay"
        Me.lblDayToDay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDayPrev1
        '
        Me.lblDayPrev1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblDayPrev1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDayPrev1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDayPrev1.Location = New System.Drawing.Point(53, 114)
        Me.lblDayPrev1.Name = "lblDayPrev1"
        Me.lblDayPrev1.Size = New System.Drawing.Size(99, 22)
        Me.lblDayPrev1.TabIndex = 120
        Me.lblDayPrev1.Text = "Day Before"
        Me.lblDayPrev1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDayPrev2
        '
        Me.lblDayPrev2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblDayPrev2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDayPrev2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDayPrev2.Location = New System.Drawing.Point(53, 141)
        Me.lblDayPrev2.Name = "lblDayPrev2"
        Me.lblDayPrev2.Size = New System.Drawing.Size(99, 22)
        Me.lblDayPrev2.TabIndex = 121
        Me.lblDayPrev2.Text = "Two Days Ago"
        Me.lblDayPrev2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSelected
        '
        Me.lblSelected.BackColor = System.Drawing.Color.Yellow
        Me.lblSelected.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSelected.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelected.Location = New System.Drawing.Point(158, 88)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(75, 22)
        Me.lblSelected.TabIndex = 122
        Me.lblSelected.Text = "<- Selected"
        Me.lblSelected.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChangeUpdateMessage
        '
        Me.lblChangeUpdateMessage.BackColor = System.Drawing.Color.Red
        Me.lblChangeUpdateMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChangeUpdateMessage.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChangeUpdateMessage.ForeColor = System.Drawing.Color.White
        Me.lblChangeUpdateMessage.Location = New System.Drawing.Point(28, 14)
        Me.lblChangeUpdateMessage.Name = "lblChangeUpdateMessage"
        Me.lblChangeUpdateMessage.Size = New System.Drawing.Size(102, 22)
        Me.lblChangeUpdateMessage.TabIndex = 123
        Me.lblChangeUpdateMessage.Text = "Change Color"
        Me.lblChangeUpdateMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 15)
        Me.Label1.TabIndex = 124
        Me.Label1.Text = "■Select Click object"
        '
        'lblDayPrev2_Read
        '
        Me.lblDayPrev2_Read.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblDayPrev2_Read.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDayPrev2_Read.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDayPrev2_Read.Location = New System.Drawing.Point(12, 141)
        Me.lblDayPrev2_Read.Name = "lblDayPrev2_Read"
        Me.lblDayPrev2_Read.Size = New System.Drawing.Size(34, 22)
        Me.lblDayPrev2_Read.TabIndex = 130
        Me.lblDayPrev2_Read.Text = "Two"
        Me.lblDayPrev2_Read.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDayPrev1_Read
        '
        Me.lblDayPrev1_Read.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblDayPrev1_Read.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDayPrev1_Read.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDayPrev1_Read.Location = New System.Drawing.Point(12, 114)
        Me.lblDayPrev1_Read.Name = "lblDayPrev1_Read"
        Me.lblDayPrev1_Read.Size = New System.Drawing.Size(34, 22)
        Me.lblDayPrev1_Read.TabIndex = 129
        Me.lblDayPrev1_Read.Text = "Day"
        Me.lblDayPrev1_Read.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDayToDay_Read
        '
        Me.lblDayToDay_Read.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblDayToDay_Read.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDayToDay_Read.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDayToDay_Read.Location = New System.Drawing.Point(12, 88)
        Me.lblDayToDay_Read.Name = "lblDayToDay_Read"
        Me.lblDayToDay_Read.Size = New System.Drawing.Size(34, 22)
        Me.lblDayToDay_Read.TabIndex = 128
        Me.lblDayToDay_Read.Text = "To"
        Me.lblDayToDay_Read.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTaskRunning_Read
        '
        Me.lblTaskRunning_Read.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblTaskRunning_Read.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaskRunning_Read.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaskRunning_Read.Location = New System.Drawing.Point(12, 246)
        Me.lblTaskRunning_Read.Name = "lblTaskRunning_Read"
        Me.lblTaskRunning_Read.Size = New System.Drawing.Size(34, 22)
        Me.lblTaskRunning_Read.TabIndex = 127
        Me.lblTaskRunning_Read.Text = "Run"
        Me.lblTaskRunning_Read.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTaskCompleted_Read
        '
        Me.lblTaskCompleted_Read.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblTaskCompleted_Read.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaskCompleted_Read.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaskCompleted_Read.Location = New System.Drawing.Point(12, 219)
        Me.lblTaskCompleted_Read.Name = "lblTaskCompleted_Read"
        Me.lblTaskCompleted_Read.Size = New System.Drawing.Size(34, 22)
        Me.lblTaskCompleted_Read.TabIndex = 126
        Me.lblTaskCompleted_Read.Text = "Com"
        Me.lblTaskCompleted_Read.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTaskActionSt_Read
        '
        Me.lblTaskActionSt_Read.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblTaskActionSt_Read.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaskActionSt_Read.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaskActionSt_Read.Location = New System.Drawing.Point(12, 193)
        Me.lblTaskActionSt_Read.Name = "lblTaskActionSt_Read"
        Me.lblTaskActionSt_Read.Size = New System.Drawing.Size(34, 22)
        Me.lblTaskActionSt_Read.TabIndex = 125
        Me.lblTaskActionSt_Read.Text = "Act"
        Me.lblTaskActionSt_Read.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdRead
        '
        Me.cmdRead.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdRead.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRead.Location = New System.Drawing.Point(31, 293)
        Me.cmdRead.Name = "cmdRead"
        Me.cmdRead.Size = New System.Drawing.Size(67, 30)
        Me.cmdRead.TabIndex = 131
        Me.cmdRead.TabStop = False
        Me.cmdRead.Text = "Read"
        Me.cmdRead.UseVisualStyleBackColor = False
        '
        'cmdDefault
        '
        Me.cmdDefault.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdDefault.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDefault.Location = New System.Drawing.Point(104, 293)
        Me.cmdDefault.Name = "cmdDefault"
        Me.cmdDefault.Size = New System.Drawing.Size(67, 30)
        Me.cmdDefault.TabIndex = 132
        Me.cmdDefault.TabStop = False
        Me.cmdDefault.Text = "Default"
        Me.cmdDefault.UseVisualStyleBackColor = False
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Location = New System.Drawing.Point(90, 26)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(254, 23)
        Me.lblMessage.TabIndex = 133
        Me.lblMessage.Text = "-"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmColor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(576, 327)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.cmdDefault)
        Me.Controls.Add(Me.cmdRead)
        Me.Controls.Add(Me.lblDayPrev2_Read)
        Me.Controls.Add(Me.lblDayPrev1_Read)
        Me.Controls.Add(Me.lblDayToDay_Read)
        Me.Controls.Add(Me.lblTaskRunning_Read)
        Me.Controls.Add(Me.lblTaskCompleted_Read)
        Me.Controls.Add(Me.lblTaskActionSt_Read)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblChangeUpdateMessage)
        Me.Controls.Add(Me.lblSelected)
        Me.Controls.Add(Me.lblDayPrev2)
        Me.Controls.Add(Me.lblDayPrev1)
        Me.Controls.Add(Me.lblDayToDay)
        Me.Controls.Add(Me.lblTaskRunning)
        Me.Controls.Add(Me.lblTaskCompleted)
        Me.Controls.Add(Me.lblTaskActionSt)
        Me.Controls.Add(Me.cmdUpdateColor)
        Me.Controls.Add(Me.Label107)
        Me.Controls.Add(Me.Label104)
        Me.Controls.Add(Me.Label03)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Label208)
        Me.Controls.Add(Me.Label207)
        Me.Controls.Add(Me.Label202)
        Me.Controls.Add(Me.Label204)
        Me.Controls.Add(Me.Label201)
        Me.Controls.Add(Me.Label102)
        Me.Controls.Add(Me.Label108)
        Me.Controls.Add(Me.Label105)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label203)
        Me.Controls.Add(Me.Label04)
        Me.Controls.Add(Me.Label205)
        Me.Controls.Add(Me.Label05)
        Me.Controls.Add(Me.Label103)
        Me.Controls.Add(Me.Label01)
        Me.Controls.Add(Me.Label200)
        Me.Controls.Add(Me.Label06)
        Me.Controls.Add(Me.Label101)
        Me.Controls.Add(Me.Label100)
        Me.Controls.Add(Me.Label206)
        Me.Controls.Add(Me.Label09)
        Me.Controls.Add(Me.Label106)
        Me.Controls.Add(Me.Label08)
        Me.Controls.Add(Me.Label02)
        Me.Controls.Add(Me.Label07)
        Me.Controls.Add(Me.lblChangeBefore)
        Me.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmColor"
        Me.Text = "Color Setting"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label107 As Label
    Friend WithEvents Label104 As Label
    Friend WithEvents Label03 As Label
    Friend WithEvents cmdClose As Button
    Friend WithEvents Label208 As Label
    Friend WithEvents Label207 As Label
    Friend WithEvents Label202 As Label
    Friend WithEvents Label204 As Label
    Friend WithEvents Label201 As Label
    Friend WithEvents Label102 As Label
    Friend WithEvents Label108 As Label
    Friend WithEvents Label105 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label203 As Label
    Friend WithEvents Label04 As Label
    Friend WithEvents Label205 As Label
    Friend WithEvents Label05 As Label
    Friend WithEvents Label103 As Label
    Friend WithEvents Label01 As Label
    Friend WithEvents Label200 As Label
    Friend WithEvents Label06 As Label
    Friend WithEvents Label101 As Label
    Friend WithEvents Label100 As Label
    Friend WithEvents Label206 As Label
    Friend WithEvents Label09 As Label
    Friend WithEvents Label106 As Label
    Friend WithEvents Label08 As Label
    Friend WithEvents Label02 As Label
    Friend WithEvents Label07 As Label
    Friend WithEvents lblChangeBefore As Label
    Friend WithEvents cmdUpdateColor As Button
    Friend WithEvents lblTaskActionSt As Label
    Friend WithEvents lblTaskCompleted As Label
    Friend WithEvents lblTaskRunning As Label
    Friend WithEvents lblDayToDay As Label
    Friend WithEvents lblDayPrev1 As Label
    Friend WithEvents lblDayPrev2 As Label
    Friend WithEvents lblSelected As Label
    Friend WithEvents lblChangeUpdateMessage As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents lblDayPrev2_Read As Label
    Friend WithEvents lblDayPrev1_Read As Label
    Friend WithEvents lblDayToDay_Read As Label
    Friend WithEvents lblTaskRunning_Read As Label
    Friend WithEvents lblTaskCompleted_Read As Label
    Friend WithEvents lblTaskActionSt_Read As Label
    Friend WithEvents cmdRead As Button
    Friend WithEvents cmdDefault As Button
    Friend WithEvents lblMessage As Label
End Class
