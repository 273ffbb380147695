''' <summary>
''' Lets the user recolor six display categories (task action start, completed, running, and three
''' day rows) and save them as shared settings. On first show the stored colors are loaded into each
''' category's sample label and into a hidden-from-edit "_Read" twin that keeps the loaded snapshot.
''' Clicking a category makes it the target; clicking a palette label copies that label's fore and
''' back colors onto the target. The visibility of lblChangeUpdateMessage is the unsaved-changes
''' flag that the Update, Close, Read and Default buttons consult or set. A successful save sets
''' pbolChangeColor and closes the form.
''' </summary>
Public Class frmColor
    ''' <summary>
    ''' Set on the first Shown so settings are loaded only once; any later Shown only clears the
    ''' message and re-enables the buttons.
    ''' </summary>
    Private mbolShown As Boolean = False

    ''' <summary>
    ''' Target label for palette clicks; Load reassigns it to lblDayToDay and each category click
    ''' handler replaces it, so palette clicks recolor the most recently chosen category.
    ''' </summary>
    Private mControlActive As Label = lblTaskActionSt

    ''' <summary>
    ''' Every Me.Close in this form, including the one after a successful save, passes through here,
    ''' so placement is stored whether or not colors were saved.
    ''' </summary>
    Private Sub frmColor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        '最新の位置、大きさを記録しておく
        pGetSaveFormSetting(eGetSave.eSave, Me, True, False, True, False, False, False, False, False)
    End Sub

    '表示前に処理　このＥＶＥＮＴだとｆｏｒｍｉｎｉｔｉａｌｉｚｅｄ
    Private Sub frmColor_Load(sender As Object, e As EventArgs) Handles Me.Load
        '初期値　位置と大きさは直前値	サイズ不変、可視プロパティを設定する場合
        pGetSaveFormSetting(eGetSave.eGet, Me, False, False, True, False, False, False, False, False)


        ' This label's visibility is the dirty flag tested by cmdUpdateColor_Click and
        ' cmdClose_Click, so the form must start with it hidden.
        lblChangeUpdateMessage.Visible = False

        ' Shown later calls lblDayToDay_Click to sync the preview and marker once real colors are
        ' loaded.
        mControlActive = lblDayToDay

    End Sub


    '表示後に処理
    Private Sub frmColor_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Not mbolShown Then
            'はじめて表示するとき行う処理を書く
            mbolShown = True

            'メッセージラベル　短いメッセージを
            pShowMessageLabel(Me, lblMessage, True, "Read Data...", 3)
            'コマンドボタンを使用不可とする
            pEnabledCommandBoutton(Me, False, False, True)

            '設定を表示する
            GetColorSetting()
            ' Must follow GetColorSetting so lblChangeBefore copies the loaded colors rather than
            ' the designer colors; the handler ignores sender and e.
            lblDayToDay_Click(sender, e)

            ' 20180802 color change flag reset

            pbolChangeColor = False

        End If

        'メッセージラベル　短いメッセージをやめる
        pShowMessageLabel(Me, lblMessage, False, "Read Data...", 3)
        'コマンドボタンを使用可とする
        pEnabledCommandBoutton(Me, True, False, True)

    End Sub

    ''' <summary>
    ''' With no pending change nothing is written and the form just closes; otherwise the save runs
    ''' with the buttons disabled and the message shown.
    ''' </summary>
    Private Sub cmdUpdateColor_Click(sender As Object, e As EventArgs) Handles cmdUpdateColor.Click
        If Not lblChangeUpdateMessage.Visible Then
            'if nothing changed then close this form only.
            Me.Close()
        Else


            'メッセージラベル　短いメッセージを
            pShowMessageLabel(Me, lblMessage, True, "Save Setting...", 3)
            'コマンドボタンを使用不可とする
            pEnabledCommandBoutton(Me, False, False, True)

            '設定の変更を更新する。
            pRetVal = UpdateColorSetting()


            'メッセージラベル　短いメッセージをやめる
            pShowMessageLabel(Me, lblMessage, False, "Save Setting...", 3)
            'コマンドボタンを使用可とする
            pEnabledCommandBoutton(Me, True, False, True)

            ' On failure the form stays open with the edits and dirty flag intact, so the user can
            ' retry, revert with Read, or close.
            If pRetVal = eRetCode.failed Then Return

            'ok変更して更新した時には、colorchangeをivewにしらせる
            pbolChangeColor = True

            ' Closing raises FormClosing, which also stores the form's placement.
            Me.Close()

        End If

    End Sub


    ''' <summary>
    ''' Only asks for confirmation when there are unsaved edits; either way pbolChangeColor is left
    ''' untouched here.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        If Not lblChangeUpdateMessage.Visible Then
            'if nothing changed then close this form only.
            Me.Close()
        Else
            Dim message As String
            Dim Answer As DialogResult
            Dim myTitle As String

            message = "I’ve changed the color." & vbNewLine &
                            "Is it okay to close the form?"

            myTitle = "Confirm"

            Answer =
             MessageBox.Show(Me, message,
             myTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

            ' No keeps the form open with the edits; Yes falls through and discards them without
            ' saving.
            If Answer = DialogResult.No Then
                Exit Sub
            End If

            Me.Close()

        End If


    End Sub


    ''' <summary>
    ''' Reverts the six sample labels to the snapshot taken at load and clears the dirty flag, since
    ''' the labels again match the stored settings.
    ''' </summary>
    Private Sub cmdRead_Click(sender As Object, e As EventArgs) Handles cmdRead.Click

        lblChangeUpdateMessage.Visible = False
        SetColorSettingRead()

    End Sub

    ''' <summary>
    ''' Defaults are only applied to the labels, not saved, so the dirty flag is set even if they
    ''' equal the current colors.
    ''' </summary>
    Private Sub cmdDefault_Click(sender As Object, e As EventArgs) Handles cmdDefault.Click

        lblChangeUpdateMessage.Visible = True
        SetColorSettingDefault()

    End Sub


    ''' <summary>
    ''' Each category handler follows the same three steps: record the target, mirror its colors
    ''' into the lblChangeBefore preview, and align the lblSelected marker with it.
    ''' </summary>
    Private Sub lblTaskActionSt_Click(sender As Object, e As EventArgs) Handles lblTaskActionSt.Click
        mControlActive = lblTaskActionSt


        lblChangeBefore.ForeColor = mControlActive.ForeColor
        lblChangeBefore.BackColor = mControlActive.BackColor

        ' Only Top is copied, so the marker follows the chosen row but keeps its own horizontal
        ' position.
        lblSelected.Top = mControlActive.Top

    End Sub

    ''' <summary>
    ''' Same selection steps as lblTaskActionSt_Click, for the completed-task row.
    ''' </summary>
    Private Sub lblTaskCompleted_Click(sender As Object, e As EventArgs) Handles lblTaskCompleted.Click
        mControlActive = lblTaskCompleted

        lblChangeBefore.ForeColor = mControlActive.ForeColor
        lblChangeBefore.BackColor = mControlActive.BackColor

        lblSelected.Top = mControlActive.Top

    End Sub

    Private Sub lblTaskRunning_Click(sender As Object, e As EventArgs) Handles lblTaskRunning.Click
        mControlActive = lblTaskRunning

        lblChangeBefore.ForeColor = mControlActive.ForeColor
        lblChangeBefore.BackColor = mControlActive.BackColor

        lblSelected.Top = mControlActive.Top

    End Sub

    ''' <summary>
    ''' Also called directly from frmColor_Shown to set the initial selection.
    ''' </summary>
    Private Sub lblDayToDay_Click(sender As Object, e As EventArgs) Handles lblDayToDay.Click
        mControlActive = lblDayToDay

        lblChangeBefore.ForeColor = mControlActive.ForeColor
        lblChangeBefore.BackColor = mControlActive.BackColor

        lblSelected.Top = mControlActive.Top
    End Sub

    Private Sub lblDayPrev1_Click(sender As Object, e As EventArgs) Handles lblDayPrev1.Click
        mControlActive = lblDayPrev1

        lblChangeBefore.ForeColor = mControlActive.ForeColor
        lblChangeBefore.BackColor = mControlActive.BackColor

        lblSelected.Top = mControlActive.Top
    End Sub

    Private Sub lblDayPrev2_Click(sender As Object, e As EventArgs) Handles lblDayPrev2.Click
        mControlActive = lblDayPrev2

        lblChangeBefore.ForeColor = mControlActive.ForeColor
        lblChangeBefore.BackColor = mControlActive.BackColor

        lblSelected.Top = mControlActive.Top
    End Sub


    ''' <summary>
    ''' Shared handler for the first palette row; sender is read late-bound, so each palette label
    ''' supplies both a fore and a back color that are applied together to the target and the
    ''' preview.
    ''' </summary>
    Private Sub Label01_Click(sender As Object, e As EventArgs) Handles Label01.Click, Label02.Click, Label03.Click, Label04.Click,
                                Label05.Click, Label06.Click, Label07.Click, Label08.Click, Label09.Click
        mControlActive.ForeColor = sender.ForeColor
        mControlActive.BackColor = sender.BackColor

        lblChangeBefore.ForeColor = sender.ForeColor
        lblChangeBefore.BackColor = sender.BackColor

        ' Marks the form dirty on any palette click, even when the chosen pair equals the target's
        ' current colors.
        lblChangeUpdateMessage.Visible = True
    End Sub

    ''' <summary>
    ''' Same steps as Label01_Click, for the second palette row.
    ''' </summary>
    Private Sub Label100_Click(sender As Object, e As EventArgs) Handles Label100.Click, Label101.Click, Label102.Click, Label103.Click,
                                Label104.Click, Label105.Click, Label106.Click, Label107.Click, Label108.Click
        mControlActive.ForeColor = sender.ForeColor
        mControlActive.BackColor = sender.BackColor

        lblChangeBefore.ForeColor = sender.ForeColor
        lblChangeBefore.BackColor = sender.BackColor

        lblChangeUpdateMessage.Visible = True
    End Sub

    ''' <summary>
    ''' Same steps as Label01_Click, for the third palette row.
    ''' </summary>
    Private Sub Label200_Click(sender As Object, e As EventArgs) Handles Label200.Click, Label201.Click, Label202.Click, Label203.Click,
                                Label204.Click, Label205.Click, Label206.Click, Label207.Click, Label208.Click
        mControlActive.ForeColor = sender.ForeColor
        mControlActive.BackColor = sender.BackColor

        lblChangeBefore.ForeColor = sender.ForeColor
        lblChangeBefore.BackColor = sender.BackColor

        lblChangeUpdateMessage.Visible = True
    End Sub

    ''' <summary>
    ''' 設定を表示する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetColorSetting()
        'メイン画面のビュー設定を読んで、表示する

        '設定の格納場所
        Dim infColorSetting As New pinfColorSetting

        ' The eGet call fills infColorSetting, whose fields are then read below.
        pGetSaveColorSetting(eGetSave.eGet, infColorSetting)

        ' Each stored pair goes to both the editable label and its _Read twin.
        With infColorSetting
            'TaskActionSt
            lblTaskActionSt.ForeColor = .colTaskActionSt_Fore
            lblTaskActionSt.BackColor = .colTaskActionSt_Back

            'Completed
            lblTaskCompleted.ForeColor = .colTaskCompleted_Fore
            lblTaskCompleted.BackColor = .colTaskCompleted_Back

            'Running
            lblTaskRunning.ForeColor = .colTaskRunning_Fore
            lblTaskRunning.BackColor = .colTaskRunning_Back

            'DayToDay
            lblDayToDay.ForeColor = .colDayToDay_Fore
            lblDayToDay.BackColor = .colDayToDay_Back

            'DayPrev1
            lblDayPrev1.ForeColor = .colDayPrev1_Fore
            lblDayPrev1.BackColor = .colDayPrev1_Back

            'DayPrev2
            lblDayPrev2.ForeColor = .colDayPrev2_Fore
            lblDayPrev2.BackColor = .colDayPrev2_Back

            'Read TaskActionSt
            lblTaskActionSt_Read.ForeColor = .colTaskActionSt_Fore
            ' The _Read twins are written only in this method, so they keep the loaded colors for
            ' the life of the form and SetColorSettingRead can restore them even after Default.
            lblTaskActionSt_Read.BackColor = .colTaskActionSt_Back

            'Completed
            lblTaskCompleted_Read.ForeColor = .colTaskCompleted_Fore
            lblTaskCompleted_Read.BackColor = .colTaskCompleted_Back

            'Running
            lblTaskRunning_Read.ForeColor = .colTaskRunning_Fore
            lblTaskRunning_Read.BackColor = .colTaskRunning_Back

            'DayToDay
            lblDayToDay_Read.ForeColor = .colDayToDay_Fore
            lblDayToDay_Read.BackColor = .colDayToDay_Back

            'DayPrev1
            lblDayPrev1_Read.ForeColor = .colDayPrev1_Fore
            lblDayPrev1_Read.BackColor = .colDayPrev1_Back

            'DayPrev2
            lblDayPrev2_Read.ForeColor = .colDayPrev2_Fore
            lblDayPrev2_Read.BackColor = .colDayPrev2_Back

        End With

    End Sub

    ''' <summary>
    ''' 設定ラベルをデフォルトの状態にする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetColorSettingDefault()
        '設定の格納場所
        Dim infColorSetting As New pinfColorSetting


        ' The returned instance replaces the freshly created one; only the editable labels are
        ' changed, leaving the _Read snapshot intact so Read can undo a Default.
        infColorSetting = pSetColorDefault()

        With infColorSetting
            'TaskActionSt
            lblTaskActionSt.ForeColor = .colTaskActionSt_Fore
            lblTaskActionSt.BackColor = .colTaskActionSt_Back

            'Completed
            lblTaskCompleted.ForeColor = .colTaskCompleted_Fore
            lblTaskCompleted.BackColor = .colTaskCompleted_Back

            'Running
            lblTaskRunning.ForeColor = .colTaskRunning_Fore
            lblTaskRunning.BackColor = .colTaskRunning_Back

            'DayToDay
            lblDayToDay.ForeColor = .colDayToDay_Fore
            lblDayToDay.BackColor = .colDayToDay_Back

            'DayPrev1
            lblDayPrev1.ForeColor = .colDayPrev1_Fore
            lblDayPrev1.BackColor = .colDayPrev1_Back

            'DayPrev2
            lblDayPrev2.ForeColor = .colDayPrev2_Fore
            lblDayPrev2.BackColor = .colDayPrev2_Back

        End With

    End Sub

    ''' <summary>
    ''' 設定ラベルを読み込んだ時の状態に戻す
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetColorSettingRead()
        'TaskActionSt
        lblTaskActionSt.ForeColor = lblTaskActionSt_Read.ForeColor
        ' Copies from the _Read twins rather than rereading the store, so no settings call is
        ' made.
        lblTaskActionSt.BackColor = lblTaskActionSt_Read.BackColor

        'Completed
        lblTaskCompleted.ForeColor = lblTaskCompleted_Read.ForeColor
        lblTaskCompleted.BackColor = lblTaskCompleted_Read.BackColor

        'Running
        lblTaskRunning.ForeColor = lblTaskRunning_Read.ForeColor
        lblTaskRunning.BackColor = lblTaskRunning_Read.BackColor

        'DayToDay
        lblDayToDay.ForeColor = lblDayToDay_Read.ForeColor
        lblDayToDay.BackColor = lblDayToDay_Read.BackColor

        'DayPrev1
        lblDayPrev1.ForeColor = lblDayPrev1_Read.ForeColor
        lblDayPrev1.BackColor = lblDayPrev1_Read.BackColor

        'DayPrev2
        lblDayPrev2.ForeColor = lblDayPrev2_Read.ForeColor
        lblDayPrev2.BackColor = lblDayPrev2_Read.BackColor

    End Sub

    ''' <summary>
    ''' 設定の色を保存する
    ''' </summary>
    ''' <remarks></remarks>
    Private Function UpdateColorSetting() As eRetCode
        '設定の格納場所
        Dim infColorSetting As New pinfColorSetting


        ' The settings are built only from the editable labels, so whatever they show, whether
        ' loaded, edited or defaulted, is what gets saved.
        With infColorSetting
            'TaskActionSt
            .colTaskActionSt_Fore = lblTaskActionSt.ForeColor
            .colTaskActionSt_Back = lblTaskActionSt.BackColor

            'Completed
            .colTaskCompleted_Fore = lblTaskCompleted.ForeColor
            .colTaskCompleted_Back = lblTaskCompleted.BackColor

            'Running
            .colTaskRunning_Fore = lblTaskRunning.ForeColor
            .colTaskRunning_Back = lblTaskRunning.BackColor

            'DayToDay
            .colDayToDay_Fore = lblDayToDay.ForeColor
            .colDayToDay_Back = lblDayToDay.BackColor

            'DayPrev1
            .colDayPrev1_Fore = lblDayPrev1.ForeColor
            .colDayPrev1_Back = lblDayPrev1.BackColor

            'DayPrev2
            .colDayPrev2_Fore = lblDayPrev2.ForeColor
            .colDayPrev2_Back = lblDayPrev2.BackColor

        End With

        ' The save's return code is passed straight back; cmdUpdateColor_Click treats
        ' eRetCode.failed as a reason to keep the form open.
        Return pGetSaveColorSetting(eGetSave.eSave, infColorSetting)

    End Function
End Class
