' Edits the rows of the dsGermanThai dataset handed in by the caller, through three text boxes and
' a grid that share one BindingSource, so navigation, the boxes and the grid always point at the
' same current row. Control events (leaving a text box, grid cell and row validation) feed
' validateCurrentRow, which trims and checks the current row, commits it and stores missing-word
' or duplicate errors in RowError. checkCurrentRow then sets the navigation, new and delete
' buttons from the position. Rows can also be pasted from tab-separated clipboard text, and a grid
' deletion of several rows asks only once. Save closes with DialogResult OK only when no row
' carries an error, and other closes ask first when changes remain. Option Compare Text makes the
' = string comparisons here, such as the RowError checks, case-insensitive.
Option Compare Text
Imports TortaBex
Imports Utilities
Imports Utilities.InputLanguageManager
Imports System.Threading
Imports System.Text.RegularExpressions

Public Class frmWordEditor

    ''' <summary>
    ''' Key under which Config stores the preferred non-Thai keyboard; setInputLanguageNotThai reads
    ''' its first split value.
    ''' </summary>
    Public Const InputLanguageSettings As String = "InputLanguage"

    Dim myDataset As dsGermanThai
    Dim Resources As System.Resources.ResourceManager
    Private hasErrors As Boolean
    ''' <summary>
    ''' True while the current row is a pending new row with no text; it starts True and is
    ''' refreshed only by checkCurrentRowIsNew. When the text box tab is selected,
    ''' tabCollection_SelectedIndexChanged adds a new row if this is True.
    ''' </summary>
    Private currentRowIsNew As Boolean = True

    Private Const MyApplicationInfoTitle As String = "TalleVo"

    'Temporäre Lösung
    Public Const TABCOLLECTION_GRIDVIEW_IDX As Integer = 1
    ''' <summary>
    ''' Page indices compared with tabCollection.SelectedIndex to tell the text box view from the
    ''' grid view.
    ''' </summary>
    Public Const TABCOLLECTION_TEXTBOXES_IDX As Integer = 0

    Public Event SaveEvent As EventHandler
    Public Event CancelEvent As EventHandler

    ''' <summary>
    ''' Counts down the grid's per-row UserDeletingRow calls for one multi-row deletion, so the
    ''' question is asked once per batch. deleteMultipleWordsCancel holds that answer for the
    ''' remaining rows.
    ''' </summary>
    Private deletingMultipleWordsCount As Integer = 0
    Private deleteMultipleWordsCancel As Boolean = True

    ''' <summary>
    ''' Set at the end of Load; validateCurrentRow does nothing before then, so the binding and
    ''' position changes made in the constructor trigger no validation.
    ''' </summary>
    Private initDone As Boolean = False

    'Wird auf False gesetzt, wenn in Excel eingefügt wird. Es sollen keine MessageBoxen dazu angezeigt werden
    Private showValidationMessageBoxes As Boolean = True

    'Welches Wörterbuch wird bearbeitet? Daten werden ggf. gedreht, wenn Thai-Deutsch benötigt wird
    Private dict As String

    ''' <summary>
    ''' ds is the caller's own DataSet object, so all edits, defaults and the RowChanged handler
    ''' apply to it directly. id is used as a BindingSource position, not as a key; the default of
    ''' -1 opens the form on a fresh new row.
    ''' </summary>
    Public Sub New(ByRef ds As dsGermanThai, ByVal dict As String, Optional id As Integer = -1)

        ' Dieser Aufruf ist für den Designer erforderlich.
        Me.dict = dict
        Me.InitializeComponent()

        ' Every caption, tooltip and message in the form is looked up by key in this resource set.
        Resources = New System.Resources.ResourceManager("Rtf.text", System.Reflection.Assembly.GetExecutingAssembly)

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        Me.myDataset = ds
        ' Rows added here (by AddNew or paste) get these column defaults unless values are given.
        myDataset.a.dColumn.DefaultValue = TortaBex.Word.SOURCE_TYPES.editor
        myDataset.a.yColumn.DefaultValue = "de"
        ' Lets OnRowChanged turn a row back to Unchanged when an edit restores its original text.
        AddHandler myDataset.a.RowChanged, AddressOf OnRowChanged

        ' Nothing first: Mono's BindingSource refuses AllowNew on the DataSet's own list. The DataSet is set below, after the member.
        Me.myBindingSource.DataSource = Nothing
        Me.myBindingSource.AllowNew = True

        Me.myBindingSource.DataMember = myDataset.a.TableName

        Me.myBindingSource.DataSource = myDataset

        Dim msg As String = Resources.GetString("FormCaption")
        Me.Text = String.Format(msg, New String() {Resources.GetString("myTalleVo_Title")})

        Dim captionComments As String = Resources.GetString("captionComments")

        ' All three boxes bind to the same BindingSource as the grid, so moving the position
        ' changes both views together.
        Me.txtGerman.DataBindings.Add(New Binding("Text", Me.myBindingSource, "g", True))
        Me.txtThai.DataBindings.Add(New Binding("Text", Me.myBindingSource, "t", True))
        Me.txtPhonetic.DataBindings.Add(New Binding("Text", Me.myBindingSource, "c", True))


        ' Columns come from the designer and are mapped by name to the dataset columns.
        ' rowIsEmpty(DataRow) later reads these DataPropertyName values for the visible columns.
        Me.dgvWordList.AutoGenerateColumns = False
        Me.dgvWordList.DataSource = Me.myBindingSource
        Me.dgvWordList.Columns.Item("colGerman").DataPropertyName = "g"
        Me.dgvWordList.Columns.Item("colThai").DataPropertyName = "t"
        Me.dgvWordList.Columns.Item("colPhonetic").DataPropertyName = "c"
        Me.dgvWordList.Columns.Item("colType").DataPropertyName = "y"
        Me.dgvWordList.Columns.Item("colFromDB").DataPropertyName = "d"

        Me.btnNew.ToolTipText = Resources.GetString("toolBtnNew")
        Me.btnDelete.ToolTipText = Resources.GetString("toolBtnDel")
        Me.btnPaste.ToolTipText = Resources.GetString("toolBtnPaste")
        Me.btnFirst.ToolTipText = Resources.GetString("toolBtnFirst")
        Me.btnPrev.ToolTipText = Resources.GetString("toolBtnPrev")
        Me.btnNext.ToolTipText = Resources.GetString("toolBtnNext")
        Me.btnLast.ToolTipText = Resources.GetString("toolBtnLast")
        Me.myToolTip.SetToolTip(Me.btnCancel, Resources.GetString("toolBtnCancel"))
        Me.myToolTip.SetToolTip(Me.btnSave, Resources.GetString("toolBtnSave"))

        Me.myHelpProvider.SetHelpString(Me.btnCancel, Resources.GetString("helpBtnCancel"))
        Me.myHelpProvider.SetHelpString(Me.btnSave, Resources.GetString("helpBtnSave"))

        Me.tsNavigator.BackColor = Me.tabSingleWord.BackColor


        ' Setting Position raises PositionChanged, and AddNewWord calls checkCurrentRow, so the
        ' button states are set before the form is shown.
        If id <> -1 Then
            Me.myBindingSource.Position = id
        Else
            AddNewWord()
        End If

    End Sub

    ''' <summary>
    ''' Runs after the constructor. From then on the grid page is removed, so only the text box page
    ''' stays in the tab control.
    ''' </summary>
    Private Sub frmWordEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.tabCollection.TabPages.RemoveAt(TABCOLLECTION_GRIDVIEW_IDX)
        Me.tsNavigator.Location = New Point(270, 142)
        ' validateCurrentRow checks this flag, so validation starts only after this point.
        initDone = True
        checkCurrentRow()
    End Sub

    '-----------------------------------------------------------------------------------------------------------------------
    ' OnRowChanged
    '-----------------------------------------------------------------------------------------------------------------------
    Private Sub OnRowChanged(sender As Object, e As DataRowChangeEventArgs)
        ' Handles every row change in myDataset.a. Added rows have no Original version and are
        ' skipped, so only edited existing rows are compared.
        Try
            'Wenn geänderte Zeile existiert und in Zeile sind im aktuellen und orginal Datensatz vorhanden
            If e.Row.RowState <> DataRowState.Unchanged AndAlso (e.Row.HasVersion(DataRowVersion.Current) And e.Row.HasVersion(DataRowVersion.Original)) Then

                'Frage wenn alle Werte im aktuellem und Original Datensatz gleich sind
                If Object.Equals(e.Row("c", DataRowVersion.Current), e.Row("c", DataRowVersion.Original)) And Object.Equals(e.Row("t", DataRowVersion.Current), e.Row("t", DataRowVersion.Original)) And Object.Equals(e.Row("g", DataRowVersion.Current), e.Row("g", DataRowVersion.Original)) Then
                    ' For example, changing a word and then typing the old text back makes all
                    ' three columns equal their originals. RejectChanges then returns the row to
                    ' Unchanged, so HasChanges in FormClosing no longer counts it.
                    e.Row.RejectChanges()
                End If

            End If

        Catch ex As Exception
            Windows.Forms.MessageBox.Show("OnRowChanged: " & ex.Message)
        End Try
    End Sub

    Protected Overridable Sub OnsaveHandler(e As EventArgs)
        RaiseEvent SaveEvent(Me, e)
    End Sub

    Protected Overridable Sub OncancelHandler(e As EventArgs)
        RaiseEvent CancelEvent(Me, e)
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click, tsMenuItemNew.Click
        AddNewWord(True)
    End Sub

    ''' <summary>
    ''' Commits any pending new row and then adds another one. Focus moves to the German box on the
    ''' text box page, or into edit mode in the grid's German column otherwise.
    ''' </summary>
    Private Sub AddNewWord(Optional setFocus As Boolean = True)
        Try
            ' If committing a pending row breaks a unique constraint, the exception lands in the
            ' catch below.
            ' Mono: the grid's own new-row line is off during AddNew (on an empty list Mono's grid takes the position change for a user-added row and fails), and the position is moved to the new row, which Mono's BindingSource does not do.
            dgvWordList.AllowUserToAddRows = False : myBindingSource.Position = myBindingSource.IndexOf(myBindingSource.AddNew()) : dgvWordList.AllowUserToAddRows = True
            If setFocus Then
                If tabCollection.SelectedIndex = TABCOLLECTION_TEXTBOXES_IDX Then
                    txtGerman.Focus()
                Else
                    dgvWordList.CurrentCell = dgvWordList.CurrentRow.Cells.Item("colGerman")
                    dgvWordList.BeginEdit(False)
                End If
            End If
            ' The new row is still IsNew, so this shows the new-word status text and keeps New
            ' disabled until the row has text.
            checkCurrentRow()
        Catch ex As ConstraintException
            Windows.Forms.MessageBox.Show(Resources.GetString("ErrWordAlreadyExists"))
        End Try
    End Sub


    ''' <summary>
    ''' The Move calls change Position, and myBindingSource_PositionChanged then refreshes the
    ''' buttons.
    ''' </summary>
    Private Sub btnLast_Click(sender As Object, e As EventArgs) Handles btnLast.Click
        myBindingSource.MoveLast()
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        myBindingSource.MoveNext()
    End Sub

    Private Sub btnPrev_Click(sender As Object, e As EventArgs) Handles btnPrev.Click
        myBindingSource.MovePrevious()
    End Sub

    Private Sub btnFirst_Click(sender As Object, e As EventArgs) Handles btnFirst.Click
        myBindingSource.MoveFirst()
    End Sub

    ''' <summary>
    ''' Closing without DialogResult OK goes through FormClosing, which may ask about unsaved
    ''' changes and can cancel the close.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Deleted, unchanged and fully empty rows have their errors cleared, so only rows with
        ' real pending content can block saving through HasErrors.
        For Each row As DataRow In myDataset.a.Rows
            If row.RowState = DataRowState.Deleted Or row.RowState = DataRowState.Unchanged Then
                row.RowError = ""
            Else
                If rowIsEmpty(row) Then
                    row.RowError = ""
                End If
            End If
        Next

        ' Any remaining RowError (a missing word or a duplicate from validateCurrentRow or
        ' DataError) keeps the form open.
        If myDataset.HasErrors Then
            Windows.Forms.MessageBox.Show(Resources.GetString("NotSaved"))
            tabCollection.SelectedIndex = TABCOLLECTION_GRIDVIEW_IDX
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' A row counts as empty when each visible grid column's field is Nothing or gives "" from
    ''' ToString. A DBNull field counts as empty because its ToString is "".
    ''' </summary>
    Private Function rowIsEmpty(row As DataRow) As Boolean
        Dim re As Boolean = True

        For Each column As DataGridViewColumn In dgvWordList.Columns
            If column.Visible Then
                If row.Item(column.DataPropertyName) IsNot Nothing AndAlso Not row.Item(column.DataPropertyName).ToString.Equals("") Then re = False
            End If
        Next

        Return re

    End Function

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        deleteCurrentRows()
        checkCurrentRow()
    End Sub

    ''' <summary>
    ''' The Thai column switches the keyboard to Thai and every other column switches it back.
    ''' TopMost is cleared around the switch and then restored to its previous value.
    ''' </summary>
    Private Sub dgvWordList_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvWordList.CellEnter
        If (DirectCast(sender, DataGridView)).CurrentCell.ColumnIndex = dgvWordList.Columns.Item("colThai").Index Then
            Dim topMostTemp As Boolean = Me.TopMost
            Me.TopMost = False
            setInputLanguageThai()
            Me.TopMost = topMostTemp

        Else
            setInputLanguageNotThai()
        End If

    End Sub

    ''' <summary>
    ''' The grid raises this once per selected row. Example with three rows selected: the first call
    ''' sets the count to 3, asks, and decrements to 2; the next two calls reuse the answer and
    ''' bring it to 0, so the next deletion asks again.
    ''' </summary>
    Private Sub dgvWordList_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles dgvWordList.UserDeletingRow
        If deletingMultipleWordsCount <= 0 Then
            deletingMultipleWordsCount = dgvWordList.SelectedRows.Count
            Dim dr As System.Windows.Forms.DialogResult = DeleteCurrentRowQuestion()
            If Not dr = DialogResult.Yes Then
                deleteMultipleWordsCancel = True
            Else
                deleteMultipleWordsCancel = False
            End If
        End If

        deletingMultipleWordsCount -= 1

        ' Cancelling keeps the grid from removing this row, and the same answer applies to every
        ' row of the batch.
        e.Cancel = deleteMultipleWordsCancel

    End Sub

    Private Sub dgvWordList_UserDeletedRow(sender As Object, e As DataGridViewRowEventArgs) Handles dgvWordList.UserDeletedRow
        ' Runs only after the last row of a batch, when the count has dropped below 1, so the
        ' buttons are refreshed once.
        If deletingMultipleWordsCount < 1 Then : checkCurrentRow() : End If
    End Sub

    ''' <summary>
    ''' Builds a Yes/No question with No as the default button. The text names the current word when
    ''' the text box page is active or at most one grid row is selected; otherwise it names the
    ''' number of selected rows.
    ''' </summary>
    Private Function DeleteCurrentRowQuestion() As DialogResult
        Dim msg As String
        Dim dr As DialogResult
        If tabCollection.SelectedIndex = TABCOLLECTION_TEXTBOXES_IDX Or dgvWordList.SelectedRows.Count <= 1 Then
            'Einwort deaktivieren
            Dim row As DataRow = DirectCast(myBindingSource.Current, DataRowView).Row
            Dim shownWord As String = ""
            ' The word shown combines column index 3 with c in brackets. For example, "Haus" and
            ' "baan" give "Haus (baan) ", while c alone gives just "baan".
            If Not String.IsNullOrEmpty(row(3).ToString) Then
                shownWord = row(3).ToString
            End If
            If Not String.IsNullOrEmpty(row("c").ToString) Then
                If Not String.IsNullOrEmpty(row(3).ToString) Then
                    shownWord &= " ("
                End If
                shownWord &= row("c").ToString
                If Not String.IsNullOrEmpty(row(3).ToString) Then
                    shownWord &= ") "
                End If
            End If

            If Not String.IsNullOrEmpty(shownWord) Then
                msg = Resources.GetString("deleteWord1") & " '" & shownWord & "' " & Resources.GetString("deleteWord2")
            Else
                'Warscheinlich neues Wort (leer)
                msg = Resources.GetString("deleteWord1") & " " & Resources.GetString("deleteWord2")
            End If
            ' When both fields are empty, the message is built with no quoted word.
            dr = Windows.Forms.MessageBox.Show(msg, Resources.GetString("deleteWordCaption"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        Else
            'Mehrfachwörter deaktivieren
            msg = Resources.GetString("deleteSeveralWords1") & " " & dgvWordList.SelectedRows.Count.ToString & " " & Resources.GetString("deleteSeveralWords2")
            dr = Windows.Forms.MessageBox.Show(msg, Resources.GetString("deleteSeveralWordsCaption"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        End If

        Return dr
    End Function

    Private Sub deleteCurrentRows()


        ' One row goes through RemoveCurrent on the BindingSource. Several selected grid rows are
        ' removed one by one from the grid, and the grid's new-row line is skipped because it
        ' cannot be removed.
        If tabCollection.SelectedIndex = TABCOLLECTION_TEXTBOXES_IDX Or dgvWordList.SelectedRows.Count <= 1 Then
            'Einwort deaktivieren
            Dim dr As DialogResult = DeleteCurrentRowQuestion()

            ' RemoveCurrent moves the position, and the caller then runs checkCurrentRow.
            If dr = DialogResult.Yes Then : myBindingSource.RemoveCurrent()
            End If

        ElseIf dgvWordList.SelectedRows.Count > 1 Then
            'Mehrfachwörter deaktivieren
            Dim dr As DialogResult = DeleteCurrentRowQuestion()

            If dr = DialogResult.Yes Then
                For Each row As DataGridViewRow In dgvWordList.SelectedRows
                    If Not dgvWordList.Rows.Item(row.Index).IsNewRow Then dgvWordList.Rows.RemoveAt(row.Index)

                Next row
            End If
        End If
    End Sub

    Private Sub myBindingSource_CurrentChanged(sender As Object, e As EventArgs) Handles myBindingSource.CurrentChanged

    End Sub


    ''' <summary>
    ''' Every position change, whether from navigation, AddNew or a deletion, updates the label and
    ''' button states.
    ''' </summary>
    Private Sub myBindingSource_PositionChanged(sender As Object, e As EventArgs) Handles myBindingSource.PositionChanged
        checkCurrentRow()

    End Sub


    ''' <summary>
    ''' Turns grid commit errors into RowError text on the current row. The duplicate message box
    ''' appears only the first time a row gets that error, and never during paste.
    ''' </summary>
    Private Sub dgvWordList_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvWordList.DataError
        Dim avObj As Object = myBindingSource.Current
        If avObj IsNot Nothing Then
            Dim drV As DataRowView = CType(avObj, DataRowView)

            If TypeOf e.Exception Is ConstraintException Then
                If Not drV.Row.RowError = Resources.GetString("ErrWordAlreadyExists") AndAlso showValidationMessageBoxes Then : Windows.Forms.MessageBox.Show(Resources.GetString("ErrWordAlreadyExists")) : End If
                drV.Row.RowError = Resources.GetString("ErrWordAlreadyExists")
            Else
                ' Other errors show a message box only on the text box page; in the grid view the
                ' RowError marker alone shows the problem.
                If e.Exception IsNot Nothing Then
                    drV.Row.RowError = e.Exception.Message
                    If tabCollection.SelectedIndex = TABCOLLECTION_TEXTBOXES_IDX Then
                        If showValidationMessageBoxes Then : Windows.Forms.MessageBox.Show(e.Exception.Message) : End If
                    End If
                End If
            End If
        End If
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Imports tab-separated clipboard lines (such as a range copied from a spreadsheet) as new
    ''' rows, then reports one summary instead of a message box per row.
    ''' </summary>
    Private Sub btnPaste_Click(sender As Object, e As EventArgs) Handles btnPaste.Click, tsMenuItemPaste.Click

        ' Turned off so validateCurrentRow and DataError raise no message box for each pasted row.
        ' It is turned back on after the Try block, so it is restored even when the import fails.
        showValidationMessageBoxes = False

        'Die Wortliste kann nur als Ganzes Eingefügt werden
        'Es muss daher das SpreadSheet (Worttabelle) aktiviert werden und 
        'ab der aktuellen Cursorposition eingefügt werden, Leerzeilen werden überschrieben
        Try
            Dim data As IDataObject = Clipboard.GetDataObject()

            Me.tabCollection.SelectedIndex = TABCOLLECTION_GRIDVIEW_IDX
            ' Clears the current row before pasting. An existing row with empty columns 3, 1 and
            ' 10 is removed, and a pending new row is discarded with CancelEdit.
            If TypeOf myBindingSource.Current Is DataRowView Then
                If Not DirectCast(myBindingSource.Current, DataRowView).IsNew Then
                    Dim row As DataRow = DirectCast(myBindingSource.Current, DataRowView).Row
                    If String.IsNullOrEmpty(row(3).ToString) And String.IsNullOrEmpty(row(1).ToString) And String.IsNullOrEmpty(row(10).ToString) Then : myBindingSource.RemoveCurrent()
                    End If
                Else
                    DirectCast(myBindingSource.Current, DataRowView).CancelEdit()
                End If

            End If

            ' The CSV format only signals that the clipboard holds tabular data. The text itself
            ' is read as Unicode text, split into lines on CRLF and into fields on tabs.
            If data.GetDataPresent(DataFormats.CommaSeparatedValue) Then
                Dim csvRows() As String = Regex.Split(CStr(data.GetData(DataFormats.UnicodeText)), vbCrLf)
                Dim errRows As Integer = 0
                Dim allRows As Integer = 0

                For Each csvRow As String In csvRows
                    ' Blank lines are not counted. Each other line adds to allRows and is either
                    ' imported or counted in errRows.
                    If (csvRow IsNot Nothing) AndAlso (Not csvRow.Equals("")) Then
                        allRows += 1
                        Dim csvFieldsArray() As String = Regex.Split(csvRow, vbTab)
                        ' GetUpperBound of at most 2 means one to three fields, taken in order as
                        ' g, t and c. For example, "Haus<TAB>x<TAB>y" is accepted and a line with
                        ' four fields counts as an error.
                        If csvFieldsArray.GetUpperBound(0) <= 2 Then
                            Try
                                Dim gWord As String = ""
                                Dim tWord As String = ""
                                Dim cWord As String = ""
                                If csvFieldsArray.GetLength(0) >= 1 Then : gWord = csvFieldsArray.GetValue(0).ToString : End If
                                If csvFieldsArray.GetLength(0) >= 2 Then : tWord = csvFieldsArray.GetValue(1).ToString : End If
                                If csvFieldsArray.GetLength(0) = 3 Then : cWord = csvFieldsArray.GetValue(2).ToString : End If


                                ' A line without a value in the first field is counted as an
                                ' error. A duplicate that breaks a unique constraint raises
                                ' ConstraintException and is also counted.
                                If Not String.IsNullOrEmpty(gWord) Then
                                    myDataset.a.AddaRow(Nothing, cWord, Nothing, gWord, Nothing, Nothing, Nothing, tWord, Nothing, Nothing, CShort(0), Nothing, Nothing)
                                    ' Selects the row above the last visible grid row. When the
                                    ' grid's new-row line is shown, that is the last data row.
                                    Dim currentRow As Integer = dgvWordList.Rows.GetLastRow(DataGridViewElementStates.Visible)
                                    dgvWordList.CurrentCell = dgvWordList.Rows.Item(currentRow - 1).Cells.Item(0)
                                Else
                                    errRows += 1
                                End If
                            Catch ex As ConstraintException
                                errRows += 1
                            End Try
                            ' Runs for each line of one to three fields, whether or not it was
                            ' added, and trims and checks whichever row is current.
                            validateCurrentRow()
                        Else
                            errRows += 1
                        End If

                    End If

                Next
                ' The counts are formatted as imported, failed and total. For example, 5 lines
                ' with one duplicate and one four-field line give "3", "2" and "5".
                If errRows > 0 Then
                    Windows.Forms.MessageBox.Show(String.Format(Resources.GetString("errExcelImportWords"), New String() {(allRows - errRows).ToString, errRows.ToString, allRows.ToString}), Resources.GetString("ErrCaption"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    Windows.Forms.MessageBox.Show(String.Format(Resources.GetString("successExcelImportWords"), New String() {(allRows - errRows).ToString}), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            End If

        Catch ex As Exception
            Windows.Forms.MessageBox.Show(Resources.GetString("errImportData"), Resources.GetString("ErrCaption"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)


        End Try
        showValidationMessageBoxes = True

    End Sub

    ''' <summary>
    ''' Checks the clipboard each time the form is activated. Paste is enabled when at least one
    ''' nonblank line has one to three tab-separated fields.
    ''' </summary>
    Private Sub frmWordEditor_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        'Menu button enable disable Function
        Dim isPasteable As Boolean = False
        Dim data As IDataObject = Clipboard.GetDataObject()

        Try
            If data.GetDataPresent(DataFormats.CommaSeparatedValue) Then
                Dim csvRows() As String = Regex.Split(CStr(data.GetData(DataFormats.UnicodeText)), vbCrLf)

                For Each csvRow As String In csvRows
                    If (csvRow IsNot Nothing) AndAlso (Not csvRow.Equals("")) Then
                        Dim csvFieldsArray() As String = Regex.Split(csvRow, vbTab)
                        If csvFieldsArray.GetUpperBound(0) <= 2 Then
                            isPasteable = True
                        End If
                    End If

                Next


            End If
        Catch ex As Exception
        End Try

        btnPaste.Enabled = isPasteable

    End Sub

    'Check if current Row is Empty
    Private Function rowIsEmpty(row As DataRowView) As Boolean
        ' Looks at g, t and c in turn. The first one that is not DBNull and not empty makes Exit
        ' Function return False; only when all three are empty does it return True.
        Dim lboolRowIsEmpty As Boolean
        Dim x As Object = row("g")
        If (Not IsDBNull(x) AndAlso Not String.IsNullOrEmpty(x.ToString)) Then
            lboolRowIsEmpty = False
            Exit Function
        End If
        x = row("t")
        If (Not IsDBNull(x) AndAlso Not String.IsNullOrEmpty(x.ToString)) Then
            lboolRowIsEmpty = False
            Exit Function
        End If
        x = row("c")
        If (Not IsDBNull(x) AndAlso Not String.IsNullOrEmpty(x.ToString)) Then
            lboolRowIsEmpty = False
            Exit Function
        End If
        lboolRowIsEmpty = True
        Return lboolRowIsEmpty
    End Function

    ''' <summary>
    ''' Throws away the row's pending edit and reloads the three boxes from the row's values. Any
    ''' exception while reading them is ignored, so the boxes keep their text.
    ''' </summary>
    Private Sub cancelEdit(row As DataRowView)
        row.CancelEdit()
        Try
            Me.txtGerman.Text = row("g").ToString
            Me.txtThai.Text = row("t").ToString
            Me.txtPhonetic.Text = row("c").ToString

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Commits the current row before the view changes. A duplicate commit deletes the row when it
    ''' is empty and otherwise rolls back its edit.
    ''' </summary>
    Private Sub tabCollection_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabCollection.SelectedIndexChanged

        Dim currentRow As DataRowView = Nothing
        Dim bCancelEdit As Boolean = False
        Try
            currentRow = DirectCast(myBindingSource.Current, DataRowView)
            If currentRow IsNot Nothing Then currentRow.EndEdit()
        Catch ex As ConstraintException
            If currentRow IsNot Nothing Then
                If rowIsEmpty(currentRow) Then
                    currentRow.Delete()
                Else
                    bCancelEdit = True
                End If
            End If
        End Try

        If bCancelEdit Then cancelEdit(currentRow)

        ' Switching to the text box page while the current row is a blank new row adds another
        ' row. Any failure from AddNew is ignored.
        If tabCollection.SelectedIndex = TABCOLLECTION_TEXTBOXES_IDX AndAlso currentRowIsNew = True Then
            'Neue Wortzeile
            Try : myBindingSource.AddNew() : Catch : End Try
        End If
    End Sub


    ''' <summary>
    ''' The text boxes are enabled only when the grid has rows. With no position, only New stays
    ''' enabled.
    ''' </summary>
    Private Sub checkCurrentRow()
        Dim enableTBs As Boolean = False
        If dgvWordList.Rows.Count > 0 Then : enableTBs = True : End If
        Me.txtGerman.Enabled = enableTBs
        Me.txtPhonetic.Enabled = enableTBs
        Me.txtThai.Enabled = enableTBs

        ' Position, not Current: while a list is being set, Mono passes position -1 with rows present, and Current throws there.
        If myBindingSource.Position < 0 Then
            tsslblPosition.Text = ""
            btnNew.Enabled = True
            btnDelete.Enabled = False
            btnNext.Enabled = False
            btnLast.Enabled = False
            btnPrev.Enabled = False
            btnFirst.Enabled = False
            Exit Sub
        End If

        ' A committed row shows "position+1 of count". For example, position 0 with a count of 5
        ' passes "1" and "5" and falls into the first-record branch, so Next, Last and Delete are
        ' enabled.
        If TypeOf myBindingSource.Current Is DataRowView AndAlso Not CType(myBindingSource.Current, DataRowView).IsNew Then
            tsslblPosition.Text = String.Format(Resources.GetString("StatusPosition"), (myBindingSource.Position + 1).ToString, myBindingSource.Count.ToString)
            ' Position 0 with a count of 1 matches this branch before the last-record and
            ' first-record checks, so all navigation buttons are turned off.
            If myBindingSource.Position + 1 = myBindingSource.Count And myBindingSource.Position + 1 = 1 Then
                'Es gibt nur einen Datensatz
                btnNext.Enabled = False
                btnLast.Enabled = False
                btnPrev.Enabled = False
                btnFirst.Enabled = False
                btnDelete.Enabled = True
            ElseIf myBindingSource.Position + 1 = myBindingSource.Count Then
                'Letzter Datensatz
                btnNext.Enabled = False
                btnLast.Enabled = False
                btnPrev.Enabled = True
                btnFirst.Enabled = True
                btnDelete.Enabled = True
            ElseIf myBindingSource.Position + 1 = 1 Then
                'Erster Datensatz
                btnPrev.Enabled = False
                btnFirst.Enabled = False
                btnNext.Enabled = True
                btnLast.Enabled = True
                btnDelete.Enabled = True
            ElseIf myBindingSource.Position + 1 < myBindingSource.Count Then
                'Normaler Record
                btnNext.Enabled = True
                btnLast.Enabled = True
                btnPrev.Enabled = True
                btnFirst.Enabled = True
            End If
            btnNew.Enabled = True

        Else
            'Neuer Datensatz in Arbeit (InEdit)
            tsslblPosition.Text = Resources.GetString("StatusPositionNewWord")
            btnNext.Enabled = False
            btnLast.Enabled = False
            If myDataset.a.Count = 0 Or myBindingSource.Current Is Nothing Then
                'Es gibt keine BasisDatensätze
                btnPrev.Enabled = False
                btnFirst.Enabled = False
                btnDelete.Enabled = False
            Else
                'Es gibt BasisDatensätze
                btnPrev.Enabled = True
                btnFirst.Enabled = True
                btnDelete.Enabled = True
            End If
            'Neuer DatenSatz in Arbeit
            Dim enableNew As Boolean = False

            ' New is enabled only once the pending row has text in g, t or c. If the cast or the
            ' check fails, New stays disabled.
            Try
                Dim newRow As DataRowView = CType(myBindingSource.Current, DataRowView)
                enableNew = Not (rowIsEmpty(newRow))
            Catch ex As Exception

            End Try

            btnNew.Enabled = enableNew
        End If

    End Sub

    Private Sub frmWordEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Commit changes to set focus to last textbox
        tabCollection.Focus()

        ' Any close other than a successful save, such as Cancel or the window's close box, goes
        ' through this check.
        If Not Me.DialogResult = Windows.Forms.DialogResult.OK Then

            ' An empty added row made by AddNew is accepted so that HasChanges ignores it, and the
            ' prompt appears only for real edits.
            For Each row As DataRow In myDataset.a.Rows
                If row.RowState = DataRowState.Added Then
                    If rowIsEmpty(row) Then
                        row.AcceptChanges()
                    End If
                End If
            Next

            If myDataset.HasChanges Then
                Dim dr As DialogResult = Windows.Forms.MessageBox.Show(Resources.GetString("UnsavedData"), Resources.GetString("UnsavedDataTitel"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                ' No cancels the close and the form stays open with its edits.
                If dr = DialogResult.No Then
                    e.Cancel = True
                End If
            End If


            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If

    End Sub

    '-----------------------------------------------------------------------------------------------------------------------
    ' validateCurrentRow
    '-----------------------------------------------------------------------------------------------------------------------
    ' <summary>
    ' überprüft und aktualisiert die aktuelle Zeile
    ' </summary>
    '-----------------------------------------------------------------------------------------------------------------------
    Private Sub validateCurrentRow()
        ' Runs from grid validation, leaving a text box and paste. Before Load finishes, or when
        ' there is no current row, it returns without doing anything.
        If Not initDone Then : Exit Sub : End If

        Dim isnew As Boolean

        Dim fieldText As String = ""
        Dim avObj As Object = myBindingSource.Current

        ' Übertrage geänderte Daten zum DataSetter
        If avObj Is Nothing Then : Exit Sub : End If

        Dim drV As DataRowView = CType(avObj, DataRowView)

        isnew = drV.IsEdit
        isnew = True

        ' Writing ToString back also turns DBNull into "". For example, "  Haus " becomes "Haus".
        If isnew Then
            drV("g") = drV("g").ToString.Trim
            drV("t") = drV("t").ToString.Trim
            drV("c") = drV("c").ToString.Trim
        End If

        ' One leading asterisk is removed from c and from g. For example, "*Haus" becomes "Haus"
        ' and "**Haus" becomes "*Haus".
        fieldText = drV("c").ToString
        If Not fieldText Is Nothing AndAlso fieldText.StartsWith("*") Then
            If isnew Then : drV("c") = fieldText.Substring(1, fieldText.Length - 1)
            Else : drV("c") = fieldText.Substring(1, fieldText.Length - 1)
            End If
        End If

        fieldText = drV("g").ToString
        If Not fieldText Is Nothing AndAlso fieldText.StartsWith("*") Then
            If isnew Then : drV("g") = fieldText.Substring(1, fieldText.Length - 1)
            Else : drV("g") = fieldText.Substring(1, fieldText.Length - 1)
            End If
        End If

        Dim searchColumn As String
        Dim dataColumn As String

        ' In the "de-th" dictionary g is the required word; in any other dictionary t is required.
        ' The other word column and c only decide whether an empty required word is an error.
        If dict.Equals("de-th") Then
            searchColumn = "g"
            dataColumn = "t"
        Else
            searchColumn = "t"
            dataColumn = "g"
        End If


        If IsDBNull(drV(searchColumn)) OrElse String.IsNullOrEmpty(drV(searchColumn).ToString) Then
            ' An empty required word is an error on an existing row, or on a new row that already
            ' has text elsewhere. A completely blank new row gets no error, so it can be left or
            ' filled in later.
            If Not drV.IsNew OrElse ((Not IsDBNull(drV(dataColumn)) AndAlso Not String.IsNullOrEmpty(drV(dataColumn).ToString)) OrElse (Not IsDBNull(drV("c")) AndAlso Not String.IsNullOrEmpty(drV("c").ToString))) Then
                drV.Row.RowError = String.Format(Resources.GetString("ErrMissingWord"))
                myErrorProvider.SetError(Me.txtGerman, String.Format(Resources.GetString("ErrMissingWord")))
            End If

        Else
            Try
                ' EndEdit commits the row to the table, and a unique-constraint violation comes
                ' out here as ConstraintException. On success the row's error and the German box's
                ' error marker are cleared.
                If isnew Then
                    drV.EndEdit()
                End If
                drV.Row.RowError = ""
                myErrorProvider.SetError(Me.txtGerman, "")
            Catch ex As ConstraintException
                ' Like DataError, the duplicate message box appears only the first time the row
                ' gets this error, and never during paste.
                If Not drV.Row.RowError = Resources.GetString("ErrWordAlreadyExists") AndAlso showValidationMessageBoxes Then : Windows.Forms.MessageBox.Show(Resources.GetString("ErrWordAlreadyExists")) : End If
                drV.Row.RowError = Resources.GetString("ErrWordAlreadyExists")
                myErrorProvider.SetError(Me.txtGerman, Resources.GetString("ErrWordAlreadyExists"))
            Catch ex As Exception
                Windows.Forms.MessageBox.Show("Error (validateCurrentRow): " & ex.Message)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Sets currentRowIsNew to True only for a pending new row that is still empty and to False for
    ''' a committed row. With no current row it keeps its old value.
    ''' </summary>
    Private Sub checkCurrentRowIsNew()
        Dim avObj As Object = myBindingSource.Current
        If avObj Is Nothing Then : Exit Sub : End If
        Dim drV As DataRowView = CType(avObj, DataRowView)
        If drV.IsNew Then
            currentRowIsNew = rowIsEmpty(drV)
        Else
            currentRowIsNew = False
        End If

    End Sub

    Private Sub dgvWordList_RowValidated(sender As Object, e As DataGridViewCellEventArgs) Handles dgvWordList.RowValidated
        Try
            ' This must run before validateCurrentRow, because its EndEdit commits the row and
            ' IsNew would then read False.
            checkCurrentRowIsNew()
            validateCurrentRow()
            checkCurrentRow()
        Catch ex As Exception

        End Try
    End Sub


    ' Also on CellEndEdit: Mono raises CellValidated before the cell's value reaches the row.
    Private Sub dgvWordList_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles dgvWordList.CellValidated, dgvWordList.CellEndEdit
        ' Runs on both CellValidated and CellEndEdit, so the row is checked whenever a cell edit
        ' ends.
        Try
            validateCurrentRow()
            checkCurrentRow()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' With an empty list there is no row to bind to, so entering any box adds one. setFocus is
    ''' False so focus stays in the box being entered.
    ''' </summary>
    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtPhonetic.Enter, txtGerman.Enter, txtThai.Enter
        If myBindingSource.Current Is Nothing Then
            AddNewWord(False)
        End If
    End Sub


    ''' <summary>
    ''' The Thai box always switches to the Thai input language. The German and phonetic boxes
    ''' switch to the configured or default language.
    ''' </summary>
    Private Sub txtThai_GotFocus(sender As Object, e As EventArgs) Handles txtThai.GotFocus
        Const THAILAND_LCID As Integer = 1054
        setInputLanguageFromLCID(THAILAND_LCID)
    End Sub

    Private Sub txtPhonetic_GotFocus(sender As Object, e As EventArgs) Handles txtPhonetic.GotFocus
        setInputLanguageNotThai()
    End Sub

    Private Sub txtGerman_GotFocus(sender As Object, e As EventArgs) Handles txtGerman.GotFocus
        setInputLanguageNotThai()
    End Sub

    ''' <summary>
    ''' Shared by all three boxes. It copies all three texts into the current row, so the row holds
    ''' what is shown before validation trims it and may commit it.
    ''' </summary>
    Private Sub txtGerman_Leave(sender As Object, e As EventArgs) Handles txtGerman.Leave, txtThai.Leave, txtPhonetic.Leave
        Dim avObj As Object = myBindingSource.Current
        If avObj IsNot Nothing Then
            Dim drV As DataRowView = CType(avObj, DataRowView)
            drV.BeginEdit()
            drV("g") = Me.txtGerman.Text
            drV("t") = Me.txtThai.Text
            drV("c") = Me.txtPhonetic.Text

        End If
        validateCurrentRow()
        checkCurrentRow()
    End Sub

    ''' <summary>
    ''' New follows whether the German box has text, until the next checkCurrentRow sets it again.
    ''' </summary>
    Private Sub txtGerman_TextChanged(sender As Object, e As EventArgs) Handles txtGerman.TextChanged
        btnNew.Enabled = Not String.IsNullOrEmpty(txtGerman.Text)
    End Sub

    ''' <summary>
    ''' Uses the LCID stored under InputLanguageSettings. When the lookup gives DBNull.Value, or its
    ''' text does not parse as an integer, the system's default input language is used.
    ''' </summary>
    Private Sub setInputLanguageNotThai()
        'Keyboard Setting aus Config-DB auslesen
        Dim l As Object = Config.getSplittedValue(InputLanguageSettings, 0, DBNull.Value)
        If l Is DBNull.Value Then
            'Default Keyboard einstellen
            setInputLanguageFromLCID(System.Windows.Forms.InputLanguage.DefaultInputLanguage.Culture.LCID)

        Else
            Try
                setInputLanguageFromLCID(CInt(Int32.Parse(l.ToString)))
            Catch
                'Tippen (deutsch) eigestellt
                setInputLanguageFromLCID(System.Windows.Forms.InputLanguage.DefaultInputLanguage.Culture.LCID)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Entering the navigator strip at the last position adds a new word, and at any other position
    ''' moves to the next record. Either way, focus returns to the German box.
    ''' </summary>
    Private Sub tsNavigator_Enter(sender As Object, e As EventArgs) Handles tsNavigator.Enter
        If myBindingSource.Count - 1 = myBindingSource.Position Then
            'Es wird vorwärts bewegt und die Liste ist zu Ende
            AddNewWord()
        Else

            myBindingSource.MoveNext()

        End If
        txtGerman.Focus()
    End Sub

    ''' <summary>
    ''' Anzeige der Hilfedatei
    ''' </summary>
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        'Anwendungsverzeichnis wird wiedergefunden
        'Achtung! Das Hilfefenster wird asynchron geöffnet. Daher koennen nicht wie bei anderen Aufrufen in der AppDomain
        'die Common dirs dazu verwendet werden.
        Dim strLocale As String = Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
        ' Looks for the help file for the UI language first, such as "TalleVo.de.chm" in the
        ' startup folder.
        Dim strHelpFile As String = Application.StartupPath & "\TalleVo." & strLocale & ".chm"

        ' Without a file for that language, the neutral file is used and the topic falls back to
        ' the "en" suffix.
        If Not System.IO.File.Exists(strHelpFile) Then
            strLocale = "en"
            strHelpFile = Application.StartupPath & "\TalleVo.chm"
        End If

        Dim strTopic = "TalleVoMyTalleVo." & strLocale & ".htm"
        ' German uses the unsuffixed topic. For example, "de" gives "TalleVoMyTalleVo.htm" and a
        ' missing "fr" file gives "TalleVoMyTalleVo.en.htm".
        strTopic = strTopic.Replace(".de.", ".")
        Help.ShowHelp(Me, System.IO.Path.Combine(Application.StartupPath, strHelpFile), HelpNavigator.Topic, strTopic)
    End Sub

End Class
