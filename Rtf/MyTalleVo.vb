' Keeps a personal word list in step with the main dictionary list. It adds, deletes and updates
' words in either IWordList and writes them out through GeneratorCustom. Edits made in a word
' editor dialog are applied to both lists on a BackgroundWorker while a frmStatus dialog shows
' progress. OpenEditDialog and RefreshAfterUpdate build a dsGermanThai table and start the worker.
' DoWork runs UpdateMyTalleVo, which removes old entries, re-adds them through
' processWordArrayList and saves both lists. RunWorkerCompleted then records the data file write
' times in the settings. Option Compare Text makes every "=" string comparison here
' case-insensitive, including the text and comments match in the index-based DeleteWord.
Option Compare Text

Imports System.Collections.Generic
Imports System.IO
Imports System.Text
Imports System.ComponentModel
Imports System.Data
Imports TortaBex
Imports ET = TortaBex
Imports System.Resources

Public Class MyTalleVo
    Implements IDisposable
    Public Event UpdateDone()
    ''' <summary>
    ''' The personal list; Save writes it to StorageLocation, while any other list goes to
    ''' binsDirectory.
    ''' </summary>
    Private _rtbMyTalleVo As TortaBex.IWordList
    ''' <summary>
    ''' The main dictionary list; UpdateMyTalleVo removes and re-inserts myTalleVo-sourced entries
    ''' in it.
    ''' </summary>
    Private _rtbAllWords As TortaBex.IWordList
    Private _settings As MyTalleVoSettings
    Private resources As System.Resources.ResourceManager

    ''' <summary>
    ''' Read and written in this class only through the ListSeperator property.
    ''' </summary>
    Private _ListSeperator As String = ","

    Private binsDirectory As String
    ''' <summary>
    ''' Direction of the dictionary, "de-th" or "th-de". It selects the personal data file name
    ''' (dataM.bin or datatM.bin), the language of new translations in updateWordOnly, and which
    ''' settings fields RunWorkerCompleted writes.
    ''' </summary>
    Private dict As String = "de-th"

    ''' <summary>
    ''' Created on first use by RefreshAfterUpdate or OpenEditDialog and then reused; WithEvents
    ''' attaches the DoWork and RunWorkerCompleted handlers below.
    ''' </summary>
    Private WithEvents bgWorker As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' The status dialog for the running worker; a new one is built for each update run.
    ''' </summary>
    Private frmStat As frmStatus
    Private statusString As String

    ''' <summary>
    ''' A path containing "t.bin" selects th-de and is rewritten, so "x\datat.bin" becomes
    ''' "x\data.bin". The main file date is therefore read from data.bin in both directions. dict
    ''' must be set before getMyTalleVoDatabinDate runs, because that call picks the file name from
    ''' it.
    ''' </summary>
    Public Sub New(ByVal rtbMyTalleVo As TortaBex.IWordList, ByVal rtbAllWords As TortaBex.IWordList, ByVal databinFilePath As String)
        _rtbMyTalleVo = rtbMyTalleVo
        _rtbAllWords = rtbAllWords
        If databinFilePath.IndexOf("t.bin") > -1 Then
            dict = "th-de"
            databinFilePath = databinFilePath.Replace("t.bin", ".bin")
        End If
        Dim databinDate As Date = System.IO.File.GetLastWriteTime(databinFilePath)
        binsDirectory = System.IO.Path.GetDirectoryName(databinFilePath)

        Dim myTalleVoDataBinDate As Date = getMyTalleVoDatabinDate()
        _settings = New MyTalleVoSettings(dict, databinDate, myTalleVoDataBinDate)
        ' Upgrade runs once per settings store. The flag is saved even when Upgrade throws, so a
        ' failed upgrade is not tried again.
        If Not _settings.Upgraded Then
            Try
                _settings.Upgrade()
            Catch ex As Exception

            End Try
            _settings.Upgraded = True
            _settings.Save()
        End If

        ' Supplies the localized status and error texts used by g_Updating and the worker code; it
        ' must exist before any save or update reports status.
        resources = New System.Resources.ResourceManager("Rtf.text", System.Reflection.Assembly.GetExecutingAssembly)

    End Sub


    ''' <summary>
    ''' Switches direction and rebuilds the settings. The personal file date is read after dict
    ''' changes, so it refers to the new direction's file.
    ''' </summary>
    Public Sub setDataBinDate(ByVal dict As String, ByVal newDataBinDate As System.DateTime)
        Me.dict = dict
        _settings = New MyTalleVoSettings(dict, newDataBinDate, getMyTalleVoDatabinDate)
    End Sub

    Public ReadOnly Property Dictionary() As String
        Get
            Return dict
        End Get
    End Property

    ''' <summary>
    ''' Returns the default DateTime when the personal file for the current direction does not exist
    ''' yet, for example before the first save to StorageLocation.
    ''' </summary>
    Public Function getMyTalleVoDatabinDate() As System.DateTime
        Dim myTalleVoDataBinDate As System.DateTime = New System.DateTime
        Dim myET_dataBin As String = System.IO.Path.Combine(StorageLocation, IIf(dict.Equals("de-th"), "dataM.bin", "datatM.bin"))
        If System.IO.File.Exists(myET_dataBin) Then
            myTalleVoDataBinDate = System.IO.File.GetLastWriteTime(myET_dataBin)
        End If
        Return myTalleVoDataBinDate
    End Function

    ''' <summary>
    ''' A word with no translations is replaced by the equal entry from the personal sorted list,
    ''' found through IndexOf. When no entry is found, a message is shown but the original word is
    ''' still flagged and returned.
    ''' </summary>
    Public Function getTranslation(ByVal w As ET.Word) As ET.Word
        If w.TranslationsCount = 0 Then
            Dim i As Integer = _rtbMyTalleVo.Data.WordListSorted.IndexOf(w)
            If i > -1 Then
                w = _rtbMyTalleVo.Data.WordListSorted.Item(i)
            Else
                MessageBox.Show("Error (getTranslation): No Translation found.")
            End If
        End If
        w.IsTranslated = True
        w.ShowTextWithTranslation = True
        Return w
    End Function

    ''' <summary>
    ''' Returns the list object itself, so changes a caller makes act directly on the personal
    ''' list's data.
    ''' </summary>
    Public ReadOnly Property WordList() As List(Of ET.Word)
        Get
            Return _rtbMyTalleVo.Data.WordListSorted
        End Get
    End Property

    ''' <summary>
    ''' Treats a missing sorted list as empty and returns 0.
    ''' </summary>
    Public ReadOnly Property WordCount() As Integer
        Get
            If _rtbMyTalleVo.Data.WordListSorted Is Nothing Then
                Return 0
            Else
                Return _rtbMyTalleVo.Data.WordListSorted.Count
            End If
        End Get
    End Property

    ''' <summary>
    ''' A missing list counts as success, like the other list methods here. With inclPhonetic the
    ''' IWordList is converted to ET.WordList, so the object must actually be one.
    ''' </summary>
    Public Function DeleteWord(ByVal w As ET.Word, ByVal rtbe As IWordList, ByVal inclPhonetic As Boolean) As Boolean
        If rtbe Is Nothing Then Return True

        If inclPhonetic Then
            Return deleteWordInclPhonetic(w, rtbe)
        Else
            Return deleteWordOnly(w, rtbe)
        End If
    End Function

    ''' <summary>
    ''' Removes the word, then builds its phonetic companion and removes that too. The companion is
    ''' a Thai word whose text is "*" plus the comments and whose comments are the text. For
    ''' example, text "Haus" with comments "baan" gives companion "*baan" with comments "Haus". The
    ''' call succeeds if the companion was removed, or if the word had no comments and so no
    ''' companion was expected.
    ''' </summary>
    Private Function deleteWordInclPhonetic(ByVal w As ET.Word, ByVal rtbe As ET.WordList) As Boolean
        If rtbe.Data.removeWord(w, True) > -1 Then
            Dim wPhonetic As ET.Word = New ET.Word(ET.Word.LANGUAGE.Thai, "*" & w.Comments, w.TextOnly, "tt", "", "", "", "", TortaBex.Word.SOURCE_TYPES.myTalleVo, -1)

            If rtbe.Data.removeWord(wPhonetic, True) > -1 Then
                Return True
            Else
                If w.Comments Is Nothing OrElse w.Comments.Equals("") Then
                    Return True
                Else
                    Return False
                End If
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns True when removeWord reports an index of zero or more.
    ''' </summary>
    Public Function deleteWordOnly(ByVal w As ET.Word, ByVal rtbe As IWordList) As Boolean
        If rtbe.Data.removeWord(w, False) > -1 Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Before deleting, checks that the word at wordIndex still has the given text and comments, so
    ''' a stale index does not delete a different entry. The comparison is case-insensitive, and
    ''' Nothing matches "". An index outside the list throws.
    ''' </summary>
    Public Function DeleteWord(ByVal wordIndex As Integer, ByVal textonly As String, ByVal comments As String, ByVal rtbe As ET.WordList, ByVal inclPhonetic As Boolean) As Boolean
        If rtbe Is Nothing Then Return True

        Dim w As ET.Word = rtbe.Data.WordListSorted.Item(wordIndex)
        If (w.TextOnly = textonly And w.Comments = comments) Then

            If inclPhonetic Then
                Return deleteWordInclPhonetic(w, rtbe)
            Else
                Return deleteWordOnly(w, rtbe)
            End If
        Else
            Return False
        End If
    End Function

    Public Function AddWord(ByVal newGerman As String, ByVal newComments As String, _
                            ByVal newThai As String, ByVal wType As String, _
                            ByVal rtbe As ET.IWordList) As Boolean


        ' The comments argument goes into the slot addWordOnly names newPhonetics, which is the
        ' word's comments position in the Word constructor.
        Return addWordOnly(newGerman, newComments, newThai, wType, rtbe)
    End Function

    ''' <summary>
    ''' Builds a German-language entry with one Thai translation and inserts it; wType is stored
    ''' unchanged, and processWordArrayList passes "th" for Thai-side rows. A missing list returns
    ''' True without inserting; a failed insert shows a message and returns False.
    ''' </summary>
    Private Function addWordOnly(ByVal newGerman As String, ByVal newPhonetics As String, _
                                 ByVal newThai As String, ByVal wType As String, _
                                 ByVal rtbe As ET.IWordList) As Boolean
        If rtbe Is Nothing Then Return True

        Dim wasDuplicate As Boolean = False
        Dim ger, thai As ET.Word
        ger = New ET.Word(ET.Word.LANGUAGE.German, newGerman, newPhonetics, wType, "", "", "", "", TortaBex.Word.SOURCE_TYPES.myTalleVo, -1)
        ger.TextFormat = ET.Word.TEXTFORMAT_ENUM.NORMAL
        thai = New ET.Word(ET.Word.LANGUAGE.Thai, newThai, "", "th", "", "", "", "", TortaBex.Word.SOURCE_TYPES.myTalleVo, -1)
        ger.addTranslation(thai)
        If rtbe.Data.insertWord(ger, False, wasDuplicate) > -1 Then
            Return True
        Else
            MessageBox.Show("Error (addWordOnly): The Word could not be inserted.")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Replaces all translations of the word at wordIndex with one Thai translation. It changes the
    ''' in-memory entry only and does not recalculate or save.
    ''' </summary>
    Public Function UpdateWord_notused(ByVal wordIndex As Integer, ByVal newThai As String, ByVal rtbe As ET.IWordList) As Boolean
        If rtbe Is Nothing Then Return True

        Dim w As ET.Word = rtbe.Data.WordListSorted.Item(wordIndex)
        Dim thai As ET.Word
        thai = New ET.Word(ET.Word.LANGUAGE.Thai, newThai, "", "th", "", "", "", "", TortaBex.Word.SOURCE_TYPES.myTalleVo, -1)
        w.removeTransations()
        w.addTranslation(thai)


        Return True
    End Function

    ''' <summary>
    ''' Resolves w to the list's own instance through IndexOf before changing it. It then replaces
    ''' all translations with one in the other language: Thai for de-th, German for th-de. Nothing
    ''' is saved; call Save afterwards.
    ''' </summary>
    Public Function updateWordOnly(ByVal w As ET.Word, ByVal newText As String, ByVal rtbe As ET.IWordList) As Boolean
        If rtbe Is Nothing Then Return True

        Dim wIndex As Integer = rtbe.Data.WordListSorted.IndexOf(w)
        If wIndex > -1 Then
            w = rtbe.Data.WordListSorted.Item(wIndex)
            If dict.Equals("de-th") Then
                Dim translation As ET.Word = New ET.Word(ET.Word.LANGUAGE.Thai, newText, "", "th", "", "", "", "", TortaBex.Word.SOURCE_TYPES.myTalleVo, -1)
                w.removeTransations()
                w.addTranslation(translation)
            Else
                Dim translation As ET.Word = New ET.Word(ET.Word.LANGUAGE.German, newText, "", "de", "", "", "", "", TortaBex.Word.SOURCE_TYPES.myTalleVo, -1)
                w.removeTransations()
                w.addTranslation(translation)
            End If

            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' RecalcWordFirstParts runs even when todisk is False, which is how the worker refreshes a
    ''' list between deletes and inserts. The target folder and serializer are chosen by reference
    ''' identity with the personal list. The result is always True.
    ''' </summary>
    Public Function Save(ByVal todisk As Boolean, ByVal rtbe As ET.IWordList) As Boolean
        If rtbe Is Nothing Then Return True

        rtbe.Data.RecalcWordFirstParts()
        If todisk Then
            If rtbe Is _rtbMyTalleVo Then
                ' g is the WithEvents field, so Updating events raised during serialization reach
                ' g_Updating; it is set back to Nothing once writing ends.
                g = New GeneratorCustom(Me.StorageLocation, Nothing)
                g.serializeDataMyTalleVo(dict, rtbe, True)
            Else
                g = New GeneratorCustom(binsDirectory, Nothing)
                g.serializeData(dict, rtbe, False)
            End If

            g = Nothing
        End If
        Return True
    End Function

    Private WithEvents g As GeneratorCustom
    ''' <summary>
    ''' Turns serializer message ids into localized status texts; any id not listed becomes "end".
    ''' </summary>
    Private Sub g_Updating(ByVal msgId As Integer) Handles g.Updating
        Dim status As String
        Select Case msgId
            Case ET.Messages.INIT_BINARY_SERIAIL, ET.Messages.ENDED_BINARY_SERIAIL
                status = String.Format(resources.GetString("myTalleVo_SavingData"))
            Case ET.Messages.PREPARE_DESERIALIZED, ET.Messages.DESERIALIZED
                status = String.Format(resources.GetString("myTalleVo_SavingList"))
            Case ET.Messages.INIT_DICT_HISTORY, 6
                status = String.Format(resources.GetString("myTalleVo_CheckingWordlist"))
            Case Else
                status = "end"
        End Select
        frmStatus.StatusString = status
        ' The status text is shared through frmStatus. ReportProgress makes the status form pick
        ' it up; a save outside the worker has no status form.
        If bgWorker IsNot Nothing AndAlso bgWorker.IsBusy Then bgWorker.ReportProgress(0)
    End Sub

    ''' <summary>
    ''' Builds the folder path from My Documents and the application's product name, and creates the
    ''' folder on every read so a save never targets a missing directory.
    ''' </summary>
    Public ReadOnly Property StorageLocation() As String
        Get
            Dim dir As String

            dir = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), Application.ProductName)
            System.IO.Directory.CreateDirectory(dir)
            Return dir
        End Get
    End Property

    ''' <summary>
    ''' Passed by value through RunWorkerAsync to DoWork. refreshAfterUpdate chooses between a full
    ''' rebuild of the main list and applying only the editor's changes.
    ''' </summary>
    Private Structure bgUpdateArgument
        Public table As DataTable
        Public refreshAfterUpdate As Boolean
    End Structure

    ''' <summary>
    ''' A selected phonetic companion is mapped back to its German word by reversing the
    ''' construction in deleteWordInclPhonetic. The first character is dropped from the text, and
    ''' text and comments are swapped: "*baan"/"Haus" gives "Haus"/"baan". If no match is found,
    ''' Nothing is returned after a message.
    ''' </summary>
    Public Function getSelectedWord() As ET.Word
        Dim w As ET.Word = _rtbMyTalleVo.getSelectedWord
        If w IsNot Nothing Then
            If w.isPhoneticWord Then
                Dim wIndex As Integer
                wIndex = _rtbMyTalleVo.Data.WordListSorted.IndexOf(New ET.Word(Word.LANGUAGE.German, w.Comments, w.TextOnly.Substring(1, w.TextOnly.Length - 1), "", "", "", "", "", ET.Word.SOURCE_TYPES.myTalleVo, -1))
                If wIndex > -1 Then
                    w = _rtbMyTalleVo.Data.getWord(wIndex)
                Else
                    w = Nothing
                    MessageBox.Show("Error (getSelectedWord): The selected Word could not be found.")
                End If
            End If
        End If
        Return w
    End Function

    ''' <summary>
    ''' Rebuilds the personal list's view from its data and writes the personal file to disk.
    ''' </summary>
    Public Sub RecalcFromData(ByVal rtbAllWordToo As Boolean)
        _rtbMyTalleVo.RecalcFromData()
        If Not Save(True, _rtbMyTalleVo) Then
            MessageBox.Show(resources.GetString("myTalleVo_errorSaving"))
        End If
    End Sub

    ''' <summary>
    ''' Sets a composite primary key over g, c and t, so the German text, comments and Thai text
    ''' together identify a row. If existing rows break that key, the error is shown and the columns
    ''' are still given "" defaults. The same dataset object is changed and returned.
    ''' </summary>
    Public Shared Function getDsInclPrimaryKey(ByVal ds As dsGermanThai) As dsGermanThai
        Try
            ds.a.PrimaryKey = New DataColumn() {ds.a.gColumn, ds.a.cColumn, ds.a.tColumn}
        Catch ex As Exception
            MessageBox.Show("Error (getDsInclPrimaryKey): " & ex.Message)
        End Try
        ds.a.cColumn.DefaultValue = ""
        ds.a.gColumn.DefaultValue = ""
        ds.a.tColumn.DefaultValue = ""
        ds.a.cColumn.AllowDBNull = True
        ds.a.gColumn.AllowDBNull = True
        ds.a.tColumn.AllowDBNull = True
        Return ds
    End Function

    ''' <summary>
    ''' Runs a full rebuild of the main list from every current row of the personal list, shown in a
    ''' centred status dialog. ProgessStyle is shared on frmStatus, so it is reset here before the
    ''' dialog is built.
    ''' </summary>
    Public Sub RefreshAfterUpdate()
        Dim ds As dsGermanThai = getDsInclPrimaryKey(_rtbMyTalleVo.Data.MakeWordListDataSetMyThai(dict, True, True))

        SuspendLayoutMy()

        Dim table As dsGermanThai.aDataTable = ds.a
        If bgWorker Is Nothing Then bgWorker = New System.ComponentModel.BackgroundWorker
        bgWorker.WorkerSupportsCancellation = False
        bgWorker.WorkerReportsProgress = True
        frmStatus.ProgessStyle = ProgressBarStyle.Continuous
        frmStat = New frmStatus(String.Format(resources.GetString("myTalleVo_RefreshAfterUpdate_Title"), resources.GetString("myTalleVo_Title")), "", bgWorker)
        frmStat.StartPosition = FormStartPosition.CenterScreen

        Dim arg As bgUpdateArgument
        ' A full refresh strips every myTalleVo entry from the main dictionary and re-inserts all
        ' current rows.
        arg.refreshAfterUpdate = True
        arg.table = table
        bgWorker.RunWorkerAsync(arg)
        ' ShowDialog blocks until the status form closes, so UpdateDone is raised only after that.
        ' The owner is the window, not the list's tab page: under Mono a tab page whose handle ShowDialog creates keeps the list's window hidden.
        If frmStat.ShowDialog(_rtbMyTalleVo.Parent.TopLevelControl) = Windows.Forms.DialogResult.Cancel Then
            ' A Cancel result from the status dialog asks the worker to stop.
            bgWorker.CancelAsync()
        End If
        ResumeLayoutMy()
        RaiseEvent UpdateDone()
    End Sub

    ''' <summary>
    ''' Opens the word editor on a dataset built from the personal list. AcceptChanges runs first,
    ''' so afterwards only the edits made in the dialog carry Deleted, Modified or Added states.
    ''' getDsInclPrimaryKey returns that same dataset, so HasChanges sees the editor's changes.
    ''' UpdateDone is raised whether or not anything changed.
    ''' </summary>
    Public Sub OpenEditDialog(Optional ByVal idx As Integer = -1)

        Dim ds As dsGermanThai = _rtbMyTalleVo.Data.MakeWordListDataSetMyThai(dict, True, True)
        ds.AcceptChanges()
        Dim frmE As frmWordEditor = New frmWordEditor(getDsInclPrimaryKey(ds), dict, idx)
        frmE.StartPosition = FormStartPosition.CenterScreen
        If frmE.ShowDialog(_rtbMyTalleVo.Parent) = Windows.Forms.DialogResult.OK Then
            If ds.HasChanges Then
                SuspendLayoutMy()

                Dim table As dsGermanThai.aDataTable = ds.a

                If bgWorker Is Nothing Then bgWorker = New System.ComponentModel.BackgroundWorker
                bgWorker.WorkerSupportsCancellation = False
                bgWorker.WorkerReportsProgress = True
                frmStatus.ProgessStyle = ProgressBarStyle.Continuous
                frmStat = New frmStatus(resources.GetString("myTalleVo_SaveChanges_Title"), "", bgWorker)
                frmStat.StartPosition = frmE.StartPosition

                Dim arg As bgUpdateArgument
                arg.refreshAfterUpdate = False
                arg.table = table
                bgWorker.RunWorkerAsync(arg)

                ' The dialog returns once the worker finishes or the user closes it. The field is
                ' then cleared because the next run builds a new form.
                Dim r As DialogResult = frmStat.ShowDialog
                frmStat = Nothing
                If r = Windows.Forms.DialogResult.Cancel Then
                    bgWorker.CancelAsync()
                End If
                ResumeLayoutMy()
            End If
        End If
        RaiseEvent UpdateDone()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. In refresh mode it removes every myTalleVo entry from the main
    ''' list and then queues all current rows. In edit mode it first deletes the entries behind
    ''' deleted rows and behind the original versions of modified rows from both lists, then queues
    ''' the current rows. Queued entries are inserted by processWordArrayList, and both lists are
    ''' then saved to disk.
    ''' </summary>
    Private Function UpdateMyTalleVo(ByVal bw As System.ComponentModel.BackgroundWorker, ByVal args As bgUpdateArgument) As Boolean

        Dim table As dsGermanThai.aDataTable = args.table
        Dim refreshAfterUpdate As Boolean = args.refreshAfterUpdate

        Dim row As System.Data.DataRowView
        Dim idx As Integer
        Dim dv As DataView
        Dim max As Integer


        ' step: remove all mytallevo wordds from datasets
        If refreshAfterUpdate Then
            max = _rtbAllWords.Data.WordListSorted.Count
            Dim removedSmth As Boolean = False
            frmStatus.StatusString = String.Format(resources.GetString("myTalleVo_CheckingWordlist"))
            ' Walks backward so that removing an entry does not shift the indexes still to be
            ' visited. Progress is reported every 500 indexes. For example, with max 1200 and idx
            ' 1000, the value is 200*100/1200, about 16.7, which is converted to 17.
            For idx = max - 1 To 0 Step -1
                Dim w As ET.Word = _rtbAllWords.Data.WordListSorted.Item(idx)
                If w.SourceType = ET.Word.SOURCE_TYPES.myTalleVo Then
                    removedSmth = True
                    If Not deleteWordOnly(w, _rtbAllWords) Then
                        MessageBox.Show("Error (UpdateMyTalleVo): The Words could not be removed.")
                    End If
                End If
                If idx Mod 500 = 0 Then
                    bgWorker.ReportProgress((max - idx) * 100 / max)
                End If
            Next
            If removedSmth Then
                frmStatus.StatusString = String.Format(resources.GetString("myTalleVo_ProcessChanges"))
                bgWorker.ReportProgress(100)
                ' With todisk False this only recalculates the main list after the removals.
                Save(False, _rtbAllWords)
            End If
        End If

        Dim w_org_text As String = ""
        Dim w_org_com As String = ""

        Dim arr As ArrayList = New ArrayList()

        'alle Zeilen aufteilen und als word ins array
        If refreshAfterUpdate Then
            dv = New DataView(table, "", "g desc,c desc", DataViewRowState.CurrentRows)
        Else
            ' Deleted rows are read here through wrappers built for deleted rows, together with
            ' their phonetic companions when present.
            dv = New DataView(table, "", "g desc,c desc", DataViewRowState.Deleted)
            idx = 0

            For Each row In dv
                Dim w_g As DSWordDeletedGerman = New DSWordDeletedGerman(row.Row)

                Dim w_t As DSWordDeletedThai = New DSWordDeletedThai(row.Row)

                arr.Add(w_g)
                arr.Add(w_t)

                If w_g.WordPhonetic IsNot Nothing Then
                    arr.Add(w_g.WordPhonetic)
                End If
            Next

            ' Original versions of modified rows are deleted as well, so the edited versions can
            ' be re-added from the current rows afterwards.
            dv = New DataView(table, "", "g desc,c desc", DataViewRowState.ModifiedOriginal)
            For Each row In dv
                Dim w_g As DSWordDeletedGerman = New DSWordDeletedGerman(row.Row)

                Dim w_t As DSWordDeletedThai = New DSWordDeletedThai(row.Row)

                arr.Add(w_g)
                arr.Add(w_t)

                If w_g.WordPhonetic IsNot Nothing Then
                    arr.Add(w_g.WordPhonetic)
                End If
            Next

            max = arr.Count
            If max > 0 Then
                ' The entries are sorted and then walked from the last one. Each is removed from
                ' both lists without its phonetic companion, since companions were queued as
                ' separate entries.
                arr.Sort()
                idx = max - 1

                While idx >= 0
                    Dim w As DSWordDeleted = arr(idx)
                    w_org_text = w.TextOnly
                    w_org_com = w.Comments
                    frmStatus.StatusString = String.Format("Loesche ""{0}"".", w_org_text & " (" & w_org_com & ")")
                    bgWorker.ReportProgress(idx * 100 / max)
                    Dim r As Boolean = DeleteWord(w, _rtbMyTalleVo, False)
                    Dim r2 As Boolean = DeleteWord(w, _rtbAllWords, False)
                    If Not r Or Not r2 Then
                        ' The message names the personal list if that delete failed, and the main
                        ' list otherwise. The 5 second pause keeps it readable in the status
                        ' dialog before the next entry overwrites it.
                        frmStatus.StatusString = String.Format("Loesche ""{0}"" von {1} fehlgeschlagen!!", w_org_text & " (" & w_org_com & ")", IIf(Not r, "MyTalleVo", "Woerterbuch"))
                        bgWorker.ReportProgress((max - idx) * 100 / max)
                        Threading.Thread.Sleep(5000)
                    End If
                    idx -= 1
                End While

                arr.Clear()
                arr = Nothing


                ' A fresh list holds the entries to insert, so nothing from the delete phase is
                ' inserted.
                arr = New ArrayList()

                frmStatus.StatusString = String.Format(resources.GetString("myTalleVo_RefreshingAfterDelete"))
                bgWorker.ReportProgress(50)
                ' Both lists are recalculated in memory after the deletes and before anything is
                ' re-inserted.
                Save(False, _rtbAllWords)
                Save(False, _rtbMyTalleVo)
            End If
            dv = New DataView(table, "", "g desc,c desc", DataViewRowState.CurrentRows)
        End If

        ' Each current row yields a German entry, a Thai entry and, when present, a phonetic
        ' companion. A row that fails to convert is skipped, so the remaining rows are still
        ' processed.
        For Each row In dv
            Try
                Dim w_g As DSWord = New DSWordGerman(row.Row)

                Dim w_t As DSWord = New DSWordThai(row.Row)
                arr.Add(w_g)
                arr.Add(w_t)

                If w_g.WordPhonetic IsNot Nothing Then
                    arr.Add(w_g.WordPhonetic)
                End If

            Catch ex As Exception

            End Try
        Next

        processWordArrayList(arr, refreshAfterUpdate, bw)

        arr.Clear()
        arr = Nothing

        frmStatus.StatusString = String.Format(resources.GetString("myTalleVo_Saving"))
        frmStatus.ProgessStyle = ProgressBarStyle.Marquee
        bgWorker.ReportProgress(0) 'workaround to switch to status myTalleVo_Saving earlier
        Dim r2a As Boolean = Save(True, _rtbMyTalleVo)
        ' Both lists are written even if the first save fails. The result is True only when both
        ' saves return True.
        Dim r2b As Boolean = Save(True, _rtbAllWords)

        If r2a Then
            Return r2b
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Sorts the entries and walks them from the last. Only entries whose row is Modified or Added
    ''' and whose text is not empty are inserted. The translation comes from the row's current other
    ''' column: "g" for Thai-side entries and "t" for the rest. In edit mode each entry goes into
    ''' both lists; in refresh mode only into the main list, because the personal list already holds
    ''' it.
    ''' </summary>
    Private Sub processWordArrayList(ByVal arr As ArrayList, ByVal refreshAfterUpdate As Boolean, ByVal bw As System.ComponentModel.BackgroundWorker)
        arr.Sort()

        Dim w_org_text As String = ""
        Dim w_org_com As String = ""
        Dim w_translation As String = ""
        Dim w As DSWord
        Dim idx As Integer = 0
        Dim max As Integer = arr.Count

        SuspendLayoutMy()

        Dim err As Boolean = False

        ' insert all from the RowsChanged dataset
        Try
            idx = max - 1
            While idx >= 0
                w = arr.Item(idx)
                Dim r As dsGermanThai.aRow = w.DSDataRow
                If (r.RowState = DataRowState.Modified Or r.RowState = DataRowState.Added) AndAlso Not String.IsNullOrEmpty(w.TextOnly) AndAlso _
                            (refreshAfterUpdate Or (r.RowState = DataRowState.Modified Or r.RowState = DataRowState.Added)) Then

                    w_org_text = w.TextOnly
                    w_org_com = w.Comments
                    If Not String.IsNullOrEmpty(w_org_text) Then
                        If w.type = "th" Then
                            w_translation = CType(r("g", DataRowVersion.Current), String)
                        Else
                            w_translation = CType(r("t", DataRowVersion.Current), String)
                        End If
                    End If

                    frmStatus.StatusString = String.Format(resources.GetString("myTalleVo_AddX"), w_org_text & " (" & w_org_com & ")")
                    bgWorker.ReportProgress((max - idx) * 100 / max)
                    If Not refreshAfterUpdate Then
                        If Not AddWord(w_org_text, w_org_com, w_translation, w.type, _rtbMyTalleVo) Then
                            frmStatus.StatusString = String.Format(resources.GetString("myTalleVo_AddX"), w_org_text & " (" & w_org_com & ")") & " Error!!"
                            bgWorker.ReportProgress((max - idx) * 100 / max)
                            Threading.Thread.Sleep(100)
                        End If
                    End If
                    If Not AddWord(w_org_text, w_org_com, w_translation, w.type, _rtbAllWords) Then
                        frmStatus.StatusString = String.Format(resources.GetString("myTalleVo_AddX"), w_org_text & " (" & w_org_com & ")") & " Error!!"
                        bgWorker.ReportProgress((max - idx) * 100 / max)
                        Threading.Thread.Sleep(100)
                    End If
                End If
                idx -= 1
            End While

        Catch ex As Exception
            err = True
        End Try

        ResumeLayoutMy()
        ' An exception stops the loop and is rethrown only after ResumeLayoutMy has run; DoWork
        ' catches it.
        If err Then Throw New Exception("")

    End Sub

    Private Sub SuspendLayoutMy()
    End Sub

    Private Sub ResumeLayoutMy()
    End Sub

    Public ReadOnly Property Settings() As MyTalleVoSettings
        Get
            Return _settings
        End Get
    End Property

    ''' <summary>
    ''' Copies the worker thread's CurrentCulture into its UI culture before resource strings are
    ''' looked up. If the update throws, e.Result stays unset, a message is shown and progress is
    ''' set to 100 so the status dialog can finish.
    ''' </summary>
    Private Sub bgWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles bgWorker.DoWork
        Dim bw As BackgroundWorker = sender
        Dim args As bgUpdateArgument = e.Argument
        System.Threading.Thread.CurrentThread.CurrentUICulture = System.Globalization.CultureInfo.CurrentCulture

        Try
            e.Result = UpdateMyTalleVo(bw, args)
        Catch ex As Exception
            bw.WorkerSupportsCancellation = True

            bw.ReportProgress(100)
            MessageBox.Show("Error 700", "Error", MessageBoxButtons.OK)
        End Try

        If bw.CancellationPending Then
            e.Cancel = True
        End If
    End Sub

    Private Sub bgWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles bgWorker.RunWorkerCompleted
        ' On success, the write times of both data files for the current direction are stored with
        ' status DONE. The file names must match those written by GeneratorCustom and read in
        ' getMyTalleVoDatabinDate.
        If e.Result = True Then
            If dict.Equals("de-th") Then
                _settings.de_th_databinDate = File.GetLastWriteTime(System.IO.Path.Combine(binsDirectory, "data.bin"))
                _settings.de_th_myTalleVoDatabinDate = File.GetLastWriteTime(System.IO.Path.Combine(StorageLocation, "dataM.bin"))

                _settings.de_th_Status = MyTalleVoSettings.StatusEnum.DONE
            Else
                _settings.th_de_databinDate = File.GetLastWriteTime(System.IO.Path.Combine(binsDirectory, "datat.bin"))
                _settings.th_de_myTalleVoDatabinDate = File.GetLastWriteTime(System.IO.Path.Combine(StorageLocation, "datatM.bin"))

                _settings.th_de_Status = MyTalleVoSettings.StatusEnum.DONE
            End If
            _settings.Save()
        Else
            MessageBox.Show(resources.GetString("myTalleVo_ErrorSavingSettings"), "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Public Property ListSeperator() As String
        Get
            Return _ListSeperator
        End Get
        Set(ByVal value As String)
            _ListSeperator = value
        End Set
    End Property

    Private disposedValue As Boolean = False        ' So ermitteln Sie überflüssige Aufrufe.

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Only drops the references to the lists and settings; the lists, the worker and any
        ' status form are not disposed here, and repeated calls do nothing further.
        If Not Me.disposedValue Then
            If disposing Then
                _rtbMyTalleVo = Nothing
                _rtbAllWords = Nothing
                _settings = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ändern Sie diesen Code nicht. Fügen Sie oben in Dispose(disposing As Boolean) Bereinigungscode ein.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
