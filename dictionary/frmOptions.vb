' Options dialog that shows values from Config in check boxes, radio buttons and a font box, and
' writes them back when OK is pressed. On load it may enlarge the form to reveal the preload
' group, then fills the controls through loadSettings. save copies control states into Config,
' persists them and updates preloading. OK closes the dialog only if both steps succeed. Reset
' restores defaults but keeps the language setting, then reloads the controls.
Imports System.Resources
Imports DirectoryServerConnector
Imports System.Windows.Forms

Public Class frmOptions

    Dim res As ResourceManager = New ResourceManager("dictionary.text",
                                                     System.Reflection.Assembly.GetExecutingAssembly())

    Dim resetDone As Boolean = False

    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load

        ' On XP and Vista the form grows by one button height plus 20 pixels and all three buttons
        ' move below GroupBox3, so the preload option shows without covering them.
        If Config.OSVersion = Config.OSVersions.XP Or Config.OSVersion = Config.OSVersions.Vista Then

            Me.Height = Me.Height + btnOK.Height + 20

            btnCancel.Top = GroupBox3.Top + GroupBox3.Height + 10
            btnOK.Top = btnCancel.Top
            btnReset.Top = btnCancel.Top

            chkPreload.Visible = True
            GroupBox3.Visible = True

        End If

        loadSettings()

    End Sub

    Private Function loadSettings()

        ' The text value picks a radio button by its control name, and a null value leaves both
        ' buttons untouched; the integer read further down then sets both buttons again.
        Dim translationMode As String = Config.SettingText(Config.settingStrings.新単語入力)
        If translationMode IsNot Nothing Then
            If translationMode.Equals("radTranslateAsSet") Then
                radTranslateAsSet.Checked = True
            ElseIf translationMode.Equals("radTranslateWordForWord") Then
                radTranslateWordForWord.Checked = True
            End If
        End If
        chkAutomaticToTopRight.Checked = Config.SettingBoolean(Config.settingStrings.単語を自動的に右上の角に表示する)
        chkAutomaticResize.Checked = Config.SettingBoolean(Config.settingStrings.ウィンドウを自動的にリサイズする)
        chkTopMost.Checked = Config.SettingBoolean(Config.settingStrings.最前面にする)


        ' A stored 0 selects the set mode and any other value, such as 1, selects word-for-word,
        ' so the two buttons always end up opposite.
        radTranslateAsSet.Checked = Config.SettingInteger(Config.settingStrings.新単語入力) = 0

        radTranslateWordForWord.Checked = Not radTranslateAsSet.Checked

        ddFontThai.Text = Config.SettingInteger(Config.settingStrings.タイ語用フォント)

        chkPreload.Checked = Config.SettingBoolean(Config.settingStrings.プリロードする)

        ' For "de-th" the label and help text come from the form's own resources; otherwise the
        ' Thai label from the shared text resources doubles as the help text.
        If Config.SettingText(Config.settingStrings.再読み込み).Equals("de-th") Then
            Dim res As ResourceManager = New ResourceManager(GetType(frmOptions))
            lblFontThai.Text = res.GetString("lblFontThai.Text")
            Me.hpOptions.SetHelpString(ddFontThai, res.GetString("ddFontThai.HelpString"))
        Else
            Dim resT As ResourceManager = New ResourceManager("dictionary.text", System.Reflection.Assembly.GetExecutingAssembly())
            lblFontThai.Text = resT.GetString("Thai.lblFontThai.Text")
            Me.hpOptions.SetHelpString(ddFontThai, lblFontThai.Text)
        End If

        Return True

    End Function

    Private Function save()

        Dim success As Boolean = True

        Config.SettingBoolean(Config.settingStrings.単語を自動的に右上の角に表示する) = chkAutomaticToTopRight.Checked
        Config.SettingBoolean(Config.settingStrings.ウィンドウを自動的にリサイズする) = chkAutomaticResize.Checked
        Config.SettingBoolean(Config.settingStrings.最前面にする) = chkTopMost.Checked

        ' Writes 0 for set mode and 1 for word-for-word, matching what loadSettings reads; if
        ' neither button is checked, the stored value is left as it was.
        If radTranslateAsSet.Checked Then
            Config.SettingInteger(Config.settingStrings.新単語入力) = 0
        ElseIf radTranslateWordForWord.Checked Then
            Config.SettingInteger(Config.settingStrings.新単語入力) = 1
        End If

        Config.SettingInteger(Config.settingStrings.タイ語用フォント) = ddFontThai.Text
        Config.SettingBoolean(Config.settingStrings.プリロードする) = chkPreload.Checked

        ' A failed save is caught and turned into a false result instead of an exception, so the
        ' preload update below still runs.
        Try
            Config.saveSettings()
        Catch ex As Exception
            success = False
        End Try

        If Not Config.addPreload(chkPreload.Checked) Then success = False

        Return success

    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnOK.Click
        ' The dialog closes only on full success; otherwise it stays open and shows a warning text
        ' from the shared resources.
        If save() Then
            Me.Close()
        Else
            MessageBox.Show(res.GetString("settingsNotSaved"), "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnReset.Click
        Try
            ' The language value is read before resetSettings and written back afterwards, so
            ' defaults return without changing the interface language; any exception is dropped
            ' with no message.
            Dim oldLanguage As String = Config.SettingText(Config.settingStrings.再読み込み)
            Config.resetSettings()
            resetDone = True
            Config.SettingText(Config.settingStrings.再読み込み) = oldLanguage
            loadSettings()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles btnCancel.Click

        ' Cancel hands undoing to Config.resetResetSettings, and no control values are written to
        ' Config here.
        Config.resetResetSettings()

    End Sub

End Class
