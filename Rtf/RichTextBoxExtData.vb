' Keeps an ordered list of Word objects that backs a rich text box, together with two indexes
' derived from it: the character offset at which each word starts in the box, and a table from
' one- to three-character text prefixes to the first list position with that prefix. Words are
' loaded from an OleDb reader or a DataSet, or inserted one at a time, and are copied into a
' dsGermanThai dataset around serialization. Selection and lookup methods turn character positions
' into list indexes and back, and they share the last selection in FoundAtOld, FoundAtLenOld and
' wordIdxOld. After wordList changes, recalcWordIndexList and recalcWordFirstParts (or reprintText
' for the offsets) must run before any lookup, or offsets and prefixes point at the wrong words.
' Option Compare Text makes comparisons done with = and <> case-insensitive, but not calls to
' String.Equals.
Option Compare Text

Imports System.Text.RegularExpressions
Imports System.Text


<Serializable()> Public Class RichTextBoxExtData
    Implements IRichTextBoxExtData, IDisposable
    ''' <summary>
    ''' Number of prefix lengths kept per word in wordFirstParts, so prefixes of one, two and three
    ''' characters are indexed.
    ''' </summary>
    Const LEVELS = 3
    ''' <summary>
    ''' Raised by setDataSet every 100 rows with the running row count and the row count of the
    ''' table being read.
    ''' </summary>
    Public Event progress(ByVal done As Integer, ByVal total As Integer)
    ''' <summary>
    ''' Held as Object so that members such as Tables, getSelectionStartToSubtract and scrollLeft
    ''' are bound at run time; it is filled through RTBMSExt.
    ''' </summary>
    Private rtbe As Object
    Private myRtf As String = ""
    Private doStop As Boolean
    Private doShowTranslations As Boolean
    ''' <summary>
    ''' Carrier dataset for serialization: makeWordListDataSet fills it, prepareAfterDeserialize
    ''' reads its first table and then drops it, and setDataSet can replace it.
    ''' </summary>
    Dim ds As TortaBex.dsGermanThai

    ''' <summary>
    ''' Maps a WordTextString prefix to the boxed Integer index of the first word in list order
    ''' carrying that prefix; getFirstWordIdx reads it to start scans near the right place.
    ''' </summary>
    Private wordFirstParts As Hashtable = New Hashtable

    ''' <summary>
    ''' The words in display order; the sorted-insert logic assumes it stays ordered by
    ''' Word.CompareTo.
    ''' </summary>
    Public wordList As ArrayList = New ArrayList
    ''' <summary>
    ''' Parallel to wordList: entry i is the character offset where word i starts, so entry i+1
    ''' minus entry i equals word i's textLength.
    ''' </summary>
    Dim wordIndexList As ArrayList = New ArrayList
    ''' <summary>
    ''' Index of the current row, set by selectRow_old and calculateWordIndex and read by
    ''' getSelectedWord and selectCurrentRow.
    ''' </summary>
    Dim wordIdxOld As Integer
    ''' <summary>
    ''' Which translation of the current word is selected; getSelectedWord uses it only while
    ''' translationIsSelected is True.
    ''' </summary>
    Dim translationIdx As Integer
    ''' <summary>
    ''' FoundAtOld and FoundAtLenOld record the last selection this class made; getSelectedWord
    ''' compares the box's live selection against them, and recalcWordIndexList resets both to 0,
    ''' which makes selectCurrentRow select the start of the text.
    ''' </summary>
    Dim FoundAtLenOld As Integer
    Dim FoundAtOld As Integer
    ''' <summary>
    ''' Set to 100 once a load or add finishes and returned by getPercentageDone.
    ''' </summary>
    Private percentageDone As Integer
    ''' <summary>
    ''' Lowered while this class moves the selection itself and raised again afterwards.
    ''' </summary>
    Public checkSelectionChanged As Boolean = True
    Private onlyID As Boolean
    Private lang As Word.LANGUAGE
    Private translationIsSelected As Boolean
    Private mainWordIsSelected As Boolean

    Public Property RTBMSExt As RichTextBoxMSExt Implements IRichTextBoxExtData.RTBMSExt
        Set(value As RichTextBoxMSExt)
            rtbe = value
        End Set
        Get
            Return CType(rtbe, RichTextBoxMSExt)
        End Get
    End Property

    ''' <summary>
    ''' Finds the sorted insertion point for w: the scan starts at the first word sharing w's
    ''' upper-cased prefix (or at 0 when none is indexed) and stops at the first word that compares
    ''' greater than w, so w goes after any equal words; if none is greater it returns
    ''' wordList.Count. Example: start 1, word 1 compares not greater, word 2 greater, result 2. A
    ''' correct result needs a sorted list and an up-to-date prefix table.
    ''' </summary>
    Public Function getNewWordIndex(ByVal w As Word) As Integer
        Dim wtxt = w.text("").ToUpper
        Dim startIdx = getFirstWordIdx(wtxt)
        If startIdx = -1 Then startIdx = 0
        Dim j As Integer
        For j = startIdx To wordList.Count - 1
            If CType(wordList(j), Word).CompareTo(w) > 0 Then Exit For
        Next
        Return j
    End Function

    ''' <summary>
    ''' When checkForExistingWord is True and an equal word exists, it is replaced in place and both
    ''' indexes are rebuilt; otherwise w goes in at its sorted position. isAlreadyInList is only
    ''' ever set to True here, so the caller must start it as False. The check flag doubles as the
    ''' recalc flag for insertWordAt, so an unchecked insert leaves the indexes for the caller to
    ''' rebuild.
    ''' </summary>
    Public Function insertWord(ByVal w As Word, ByVal checkForExistingWord As Boolean, ByRef isAlreadyInList As Boolean) As Integer Implements IRichTextBoxExtData.insertWord
        Dim wordIdx As Integer = -1
        If checkForExistingWord Then wordIdx = wordList.IndexOf(w)
        If wordIdx = -1 Then
            wordIdx = getNewWordIndex(w)
            insertWordAt(w, wordIdx, checkForExistingWord)
        Else
            isAlreadyInList = True
            wordList(wordIdx) = w
            recalcWordFirstParts()
            recalcWordIndexList()
        End If
        Return wordIdx
    End Function

    ''' <summary>
    ''' Inserts w at wordIdx, clamped to the list length. With recalc, the new word's offset is the
    ''' previous word's offset plus its length (previous at 10 with length 6 gives 16),
    ''' recalcWordIndexList shifts every later offset, and prefixes of the word's text are added
    ''' only if they are absent, so existing prefix entries keep their stored index.
    ''' </summary>
    Public Sub insertWordAt(ByVal w As Word, ByVal wordIdx As Integer, ByVal recalc As Boolean) Implements IRichTextBoxExtData.insertWordAt
        If wordIdx > wordList.Count Then wordIdx = wordList.Count
        ' Words not loaded from the database take their list position as SortIndex at the time of
        ' insertion.
        If w.SourceType = Word.SOURCE_TYPES.NOT_FROM_DB Then
            w.SortIndex = wordIdx
        End If
        wordList.Insert(wordIdx, w)
        If recalc Then
            Dim objectIndex As Integer = 0
            Dim wordTextLength As Integer = w.textLength(doShowTranslations)
            If wordIdx > 0 Then
                objectIndex = wordIndexList(wordIdx - 1) + CType(wordList(wordIdx - 1), Word).textLength(doShowTranslations)
            End If
            wordIndexList.Insert(wordIdx, objectIndex)
            recalcWordIndexList(wordIdx)
            Dim wordTextStrArr(LEVELS - 1) As WordTextString
            For i As Integer = 0 To LEVELS - 1
                ' Words shorter than LEVELS characters contribute only as many prefixes as they
                ' have characters.
                If w.text("").Length > i Then
                    wordTextStrArr(i) = New WordTextString(w.text("").Substring(0, i + 1))
                    If Not wordFirstParts.Contains(wordTextStrArr(i)) Then
                        wordFirstParts.Add(wordTextStrArr(i), wordIdx)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the removed position, or -1 when w is not in the list. With recalc, offsets are
    ''' rebuilt from the removed word's old offset, which becomes the start of the word that moved
    ''' into its slot, and the surplus trailing offset is dropped.
    ''' </summary>
    Public Function removeWord(ByVal w As Word, ByVal recalc As Boolean) As Integer
        Dim wordIndex As Integer = wordList.IndexOf(w)
        If wordIndex > -1 Then
            wordList.RemoveAt(wordIndex)
            If recalc Then
                recalcWordIndexList(wordIndex)
                recalcWordFirstParts()
            End If
            Return wordIndex
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Rebuilds wordList from the rows of the dataset's first table, optionally attaching a Thai
    ''' translation word when the t column holds text, then releases the dataset. It needs ds to be
    ''' set and does not rebuild offsets or prefixes, so Sort or the recalc methods must follow.
    ''' </summary>
    Public Sub prepareAfterDeserialize(Optional ByVal inclTranslations As Boolean = False)
        wordList = New ArrayList
        Dim tmpWord As Word
        For Each dr As TortaBex.dsGermanThai.aRow In ds.Tables(0).Rows
            tmpWord = New Word(Word.LANGUAGE.GERMAN, dr.g, dr.c, dr.y, dr.gw, dr.gl, dr.tl, dr.gld, CType(dr.d, Word.SOURCE_TYPES), CInt(dr.s))
            If inclTranslations AndAlso Not dr.t Is Nothing AndAlso Not dr.t.Equals("") Then
                tmpWord.addTranslation(New Word(Word.LANGUAGE.THAI, dr.t, "", "", "", "", "", "", CType(dr.d, Word.SOURCE_TYPES), -1))
            End If
            wordList.Add(tmpWord)
        Next
        ds = Nothing
    End Sub

    ''' <summary>
    ''' Copies the words into ds and then sets wordList to Nothing, so no member that touches the
    ''' list may be called until prepareAfterDeserialize rebuilds it.
    ''' </summary>
    Public Sub prepareBeforeSerialize(Optional ByVal inclTranslations As Boolean = False)
        makeWordListDataSet(inclTranslations)
        wordList = Nothing
        ds.Tables.RemoveAt(0)
    End Sub

    ''' <summary>
    ''' Sorts by Word's own comparison, then rebuilds offsets and prefixes, which depend only on the
    ''' new order.
    ''' </summary>
    Public Sub [Sort]()
        wordList.Sort()
        recalcWordIndexList()
        recalcWordFirstParts()
    End Sub

    ''' <summary>
    ''' Replaces ds with a fresh dataset holding one row per word. With withoutPhonetics, words
    ''' whose text is Nothing or starts with "*" are skipped. With inclTranslation, the first
    ''' translation's text goes into the translation column, and any failure while reading it is
    ''' turned into an empty string.
    ''' </summary>
    Public Function makeWordListDataSet(Optional ByVal inclTranslation As Boolean = False, Optional ByVal withoutPhonetics As Boolean = False) As TortaBex.dsGermanThai
        ds = New TortaBex.dsGermanThai
        Dim thaiTranslation As String = ""
        Dim germanTranslation As Word = Nothing
        For Each w As Word In wordList
            If w.TranslationsCount > 0 Then
                germanTranslation = w.getTranslation(0)
            Else
                germanTranslation = Nothing
            End If
            If Not withoutPhonetics Or (withoutPhonetics AndAlso Not w.textOnly Is Nothing AndAlso Not w.textOnly.StartsWith("*")) Then
                If inclTranslation Then
                    Try
                        If Not germanTranslation Is Nothing Then
                            thaiTranslation = germanTranslation.textOnly
                        Else
                            thaiTranslation = ""
                        End If
                    Catch ex As Exception
                        thaiTranslation = ""
                    End Try
                End If
                ds.a.AddaRow("", w.comments, "", w.textOnly, w.linkedValReference, w.linkedValReferenceDescription, w.linkedVal, thaiTranslation, w.linkedValReferenceThai, w.type, 1, CStr(CInt(w.SourceType)), w.SortIndex)
            End If
        Next
        Return ds
    End Function

    ''' <summary>
    ''' Same as makeWordListDataSet, except that for dict "th-de" (matched case-sensitively by
    ''' Equals) the roles swap: the list word supplies comments, type and the translation column,
    ''' and its first translation, if any, supplies the text columns. A word without translations
    ''' fills both from itself.
    ''' </summary>
    Public Function makeWordListDataSetMyThai(ByVal dict As String, Optional ByVal inclTranslation As Boolean = False, Optional ByVal withoutPhonetics As Boolean = False) As TortaBex.dsGermanThai
        ds = New TortaBex.dsGermanThai
        Dim thaiTranslation As String = ""
        Dim comments As String = ""
        Dim germanTranslation As Word = Nothing
        Dim type = ""
        For Each w As Word In wordList
            If dict.Equals("th-de") Then
                germanTranslation = w
                comments = germanTranslation.comments
                type = germanTranslation.type
                If germanTranslation.TranslationsCount > 0 Then
                    ' Reassigning the loop variable changes only the local copy used for this row;
                    ' the list itself is not touched.
                    w = germanTranslation.getTranslation(0)
                End If
            Else
                If w.TranslationsCount > 0 Then
                    germanTranslation = w.getTranslation(0)
                Else
                    germanTranslation = Nothing
                End If
                comments = w.comments
                type = w.type
            End If

            If Not withoutPhonetics Or (withoutPhonetics AndAlso Not w.textOnly Is Nothing AndAlso Not w.textOnly.StartsWith("*")) Then
                If inclTranslation Then
                    Try
                        If Not germanTranslation Is Nothing Then
                            thaiTranslation = germanTranslation.textOnly
                        Else
                            thaiTranslation = ""
                        End If
                    Catch ex As Exception
                        thaiTranslation = ""
                    End Try
                End If
                ds.a.AddaRow("", comments, "", w.textOnly, w.linkedValReference, w.linkedValReferenceDescription, w.linkedVal, thaiTranslation, w.linkedValReferenceThai, type, 1, CStr(CInt(w.SourceType)), w.SortIndex)
            End If
        Next
        Return ds
    End Function

    ''' <summary>
    ''' Rebuilds offsets from wordIdx onward, or from 0 when wordIdx is -1, by adding each word's
    ''' length to a running total; lengths 5, 3 and 4 give offsets 0, 5 and 8. A partial rebuild
    ''' trusts the entry already stored at wordIdx as its starting point. Existing entries are
    ''' overwritten, missing ones appended, and the surplus removed, so the list ends with exactly
    ''' one entry per word.
    ''' </summary>
    Public Sub recalcWordIndexList(Optional ByVal wordIdx As Integer = -1)
        If wordIndexList Is Nothing Then wordIndexList = New ArrayList
        Dim i As Integer
        Dim countKeptIdxList As Integer = wordIndexList.Count
        Dim objectIndex As Integer
        If wordIdx > -1 Then
            objectIndex = wordIndexList(wordIdx)
        Else
            wordIdx = 0
        End If
        For i = wordIdx To wordList.Count - 1
            If i >= countKeptIdxList Then
                wordIndexList.Add(objectIndex)
            Else
                wordIndexList(i) = objectIndex
            End If
            ' Lengths depend on showTranslations, so changing that flag leaves offsets stale until
            ' this runs again.
            objectIndex += (CType(wordList(i), Word)).textLength(showTranslations)
        Next
        ' After the loop, i equals wordList.Count (or wordIdx when the loop did not run), so
        ' everything from there on is surplus.
        If i < wordIndexList.Count AndAlso i > -1 Then
            wordIndexList.RemoveRange(i, wordIndexList.Count - i)
        End If
        ' Old selection offsets may no longer match any word, so they are forgotten.
        FoundAtOld = 0
        FoundAtLenOld = 0
    End Sub

    ''' <summary>
    ''' Rebuilds the prefix table from scratch in list order, storing only the first index seen for
    ''' each prefix. This gives the first occurrence only when the list is sorted.
    ''' </summary>
    Public Sub recalcWordFirstParts()
        Dim wordTextStr(LEVELS - 1) As WordTextString
        Dim wordTextStrOld(LEVELS - 1) As WordTextString
        Dim w As Word
        If wordFirstParts Is Nothing Then
            wordFirstParts = New Hashtable
        Else
            wordFirstParts.Clear()
        End If
        For i As Integer = 0 To wordList.Count - 1
            For j As Integer = 0 To LEVELS - 1
                Try
                    w = wordList(i)
                    ' Padding with three spaces lets short words still yield LEVELS prefixes; "ab"
                    ' gives "a", "ab" and "ab ".
                    wordTextStr(j) = New WordTextString((w.textOnly & "   ").Substring(0, j + 1))
                    ' Repeats of the previous word's prefix at the same level are skipped before
                    ' the table is consulted; an exception for one prefix skips only that prefix.
                    If Not wordTextStr(j).Equals(wordTextStrOld(j)) Then
                        If Not wordFirstParts.Contains(wordTextStr(j)) Then
                            wordFirstParts.Add(wordTextStr(j), i)
                        End If
                        wordTextStrOld(j) = wordTextStr(j)
                    End If
                Catch ex As Exception
                End Try
            Next
        Next
    End Sub

    Public Property Language() As Word.LANGUAGE Implements IRichTextBoxExtData.Language
        Get
            Return lang
        End Get
        Set(ByVal value As Word.LANGUAGE)
            lang = value
        End Set
    End Property

    ''' <summary>
    ''' When True, reprintText writes word IDs instead of text and selectRow_old measures ID
    ''' lengths.
    ''' </summary>
    Public Property showOnlyID() As Boolean Implements IRichTextBoxExtData.showOnlyID
        Get
            Return onlyID
        End Get
        Set(ByVal value As Boolean)
            onlyID = value
        End Set
    End Property

    Public Property showTranslations() As Boolean Implements IRichTextBoxExtData.showTranslations
        Get
            Return doShowTranslations
        End Get
        Set(ByVal value As Boolean)
            doShowTranslations = value
        End Set
    End Property

    ''' <summary>
    ''' Setting Nothing empties the current list in place; otherwise the caller's ArrayList becomes
    ''' the list itself. reprintText then rebuilds the text and offsets, but not the prefix table.
    ''' </summary>
    Public Property words() As ArrayList Implements IRichTextBoxExtData.words
        Get
            Return wordList
        End Get
        Set(ByVal value As ArrayList)
            If value Is Nothing Then
                wordList.Clear()
            Else
                wordList = value
            End If
            reprintText()
        End Set
    End Property

    ''' <summary>
    ''' Stops at the first untranslated word; an empty list counts as fully translated.
    ''' </summary>
    Public ReadOnly Property allWordsTranslated As Boolean Implements IRichTextBoxExtData.allWordsTranslated
        Get
            Dim allTranslated As Boolean = True
            For Each w As Word In wordList
                If Not w.isTranslated Then
                    allTranslated = False
                    Exit For
                End If
            Next
            Return allTranslated
        End Get
    End Property

    ''' <summary>
    ''' The offset list is cleared only through reprintText, so with reprint False it keeps entries
    ''' for words that are gone.
    ''' </summary>
    Public Sub clear(Optional ByVal reprint As Boolean = True) Implements IRichTextBoxExtData.clear
        wordList.Clear()
        wordFirstParts.Clear()
        If reprint Then
            reprintText()
        End If
    End Sub

    ''' <summary>
    ''' Changes ZoomFactor only when it differs and puts the saved width and height back afterwards,
    ''' so the control keeps its size while zooming.
    ''' </summary>
    Private Shared Sub zoom(ByVal rtbe As Object, ByVal zoomFactor As Integer)
        If rtbe.ZoomFactor <> zoomFactor Then
            rtbe.SuspendLayout()
            Dim savWidth As Integer = rtbe.Width
            Dim savHeight As Integer = rtbe.Height
            rtbe.ZoomFactor = zoomFactor
            rtbe.Width = savWidth
            rtbe.Height = savHeight
            rtbe.ResumeLayout()
        End If
    End Sub

    ''' <summary>
    ''' Any exception raised here is shown in a message box instead of being passed to the caller.
    ''' </summary>
    Public Shared Sub loadData(ByVal g As GeneratorCustom, ByRef rtbe As Object)
        Dim wordData As RichTextBoxExtData = Nothing
        Try
            Dim rm As New System.Resources.ResourceManager("Rtf.text", System.Reflection.Assembly.GetExecutingAssembly())
            Dim ac As New Utilities.ApiCalls
            rtbe.data = wordData
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the longest indexed prefix of txt, trying three characters, then two, then one (two
    ''' then one when txt starts with "*", so the star counts as a character): "Haus" tries "Hau",
    ''' "Ha", "H". A Substring that is too long for short input throws and is caught, which moves on
    ''' to the next shorter prefix. Returns -1 when nothing matches; ignoreSpace strips spaces
    ''' before the lookup.
    ''' </summary>
    Public Function getFirstWordIdx(ByRef txt As String, Optional ByVal ignoreSpace As Boolean = False) As Integer Implements IRichTextBoxExtData.getFirstWordIdx
        Dim wordIdx As Integer = -1
        Dim prefix As String
        Dim useInp As String = txt
        If ignoreSpace Then
            useInp = useInp.Replace(" ", "")
        End If
        Dim maxLength As Integer = CInt(IIf(txt.StartsWith("*"), 2, 3))
        For j As Integer = 0 To maxLength - 1
            Try
                prefix = useInp.Substring(0, maxLength - j)
                Dim tmpFirstParts As Object = wordFirstParts(New WordTextString(prefix))
                If Not tmpFirstParts Is Nothing Then
                    If j > (useInp.Length - maxLength) Then
                        useInp = prefix
                    End If
                    wordIdx = CInt(tmpFirstParts)
                End If
            Catch ex As Exception
            End Try
            If Not wordIdx = -1 Then Exit For
        Next
        Return wordIdx
    End Function

    ''' <summary>
    ''' Selects the part of word wordIdx that matches str. The start is the word's offset plus one
    ''' character per table index past TABLE_MIN_IDX; the length is the trimmed first regex match in
    ''' the word's text, or 0 when nothing matches, which leaves only a caret at the word's start.
    ''' </summary>
    Public Sub SelectWordPart(ByVal wordIdx As Integer, ByVal str As String)
        If wordIdx >= 0 AndAlso wordIdx < wordIndexList.Count Then
            Dim FoundAt As Integer = wordIndexList(wordIdx) + getTableCharCorrector(getTableIdx(wordIdx))
            Dim ms As MatchCollection = WordTextString.getIgnoreStringRegex(str).Matches(wordList(wordIdx).textOnly)
            Dim len As Integer
            If ms.Count > 0 Then
                len = ms(0).Value.Trim.Length
            Else
                len = 0
            End If
            selectText(FoundAt, len)
        End If
    End Sub

    ''' <summary>
    ''' Appends offsets and prefixes to the existing index lists and replaces wordList only at the
    ''' end, so it expects both indexes to be empty when it starts. Columns are read by position: 3
    ''' text, 2 comment, 5 type, 9 linked value, 7 link, with 10 and 8 read only when a link is
    ''' present; DBNull becomes an empty string.
    ''' </summary>
    Public Sub setDataReader(ByVal command As OleDb.OleDbCommand) Implements IRichTextBoxExtData.setDataReader
        Dim wordListTmp As New ArrayList
        Dim wordTextStr(LEVELS - 1) As WordTextString
        Dim wordTextStrOld(LEVELS - 1) As WordTextString
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader
        Dim wordIdx As Integer

        Dim textLength As Long
        While reader.Read
            Try
                Dim t As String
                Dim c As String
                Dim textLinkDesc As String
                Dim wordType As String
                Dim textLink As String
                Dim linkedVal As String
                Dim textLinkThai As String
                If reader.GetValue(3) IsNot DBNull.Value Then t = reader.GetString(3) Else t = ""
                If reader.GetValue(2) IsNot DBNull.Value Then c = reader.GetString(2) Else c = ""
                If reader.GetValue(5) IsNot DBNull.Value Then wordType = reader.GetString(5) Else wordType = ""
                If reader.GetValue(9) IsNot DBNull.Value Then linkedVal = reader.GetString(9) Else linkedVal = ""
                ' The Thai link text and the link description are read only when the link column
                ' holds a value; otherwise all three link fields stay empty.
                If reader.GetValue(7) IsNot DBNull.Value Then
                    textLink = reader.GetString(7)
                    If reader.GetValue(10) IsNot DBNull.Value Then textLinkThai = reader.GetString(10) Else textLinkThai = ""
                    If reader.GetValue(8) IsNot DBNull.Value Then textLinkDesc = reader.GetString(8) Else textLinkDesc = ""
                Else
                    textLink = ""
                    textLinkThai = ""
                    textLinkDesc = ""
                End If
                Dim tw As Word = New Word(Word.LANGUAGE.GERMAN, t, c, wordType, linkedVal, textLink, textLinkThai, textLinkDesc, Word.SOURCE_TYPES.FROM_DB, -1)
                wordListTmp.Add(tw)
                wordIndexList.Add(textLength)
                For j As Integer = 0 To LEVELS - 1
                    Try
                        wordTextStr(j) = New WordTextString(t.Substring(0, j + 1))
                        ' Only a change from the previous row's prefix is added; a repeat that is
                        ' not consecutive makes Hashtable.Add throw, and the empty Catch keeps the
                        ' first index.
                        If Not wordTextStr(j).Equals(wordTextStrOld(j)) Then
                            wordFirstParts.Add(wordTextStr(j), wordIdx)
                        End If
                        wordTextStrOld(j) = wordTextStr(j)
                    Catch ex As Exception
                    End Try
                Next
                textLength += tw.textLength(doShowTranslations)
            Catch ex As Exception
            End Try
            wordIdx += 1
        End While
        ' The reader is closed only after every row has been read.
        reader.Close()
        wordTextStr = Nothing
        wordTextStrOld = Nothing
        wordList = wordListTmp
        percentageDone = 100
    End Sub
    Public Function getPercentageDone() As Integer Implements IRichTextBoxExtData.getPercentageDone
        Return percentageDone
    End Function

    ''' <summary>
    ''' Returns the translation texts (strings, not words) of every vocabulary word not loaded from
    ''' the database whose text equals the search text ignoring case; several matches can add the
    ''' same string more than once.
    ''' </summary>
    Public Function getSearchResultsGermanThai(ByVal germanSearchText As String, ByVal _myTalleVo As MyTalleVo) As ArrayList
        Dim searchResults As New ArrayList
        For Each etWord As TortaBex.Word In _myTalleVo.WordList
            If etWord.SourceType = TortaBex.Word.SOURCE_TYPES.NOT_FROM_DB AndAlso Not etWord.TextOnly Is Nothing AndAlso etWord.TextOnly.ToUpper.Equals(germanSearchText.ToUpper) Then
                Dim translation As TortaBex.Word = _myTalleVo.getTranslation(etWord)
                If Not translation Is Nothing AndAlso Not String.IsNullOrEmpty(translation.TextOnly) Then
                    searchResults.Add(translation.TextOnly)
                End If
            End If
        Next
        Return searchResults
    End Function

    ''' <summary>
    ''' Two-step lookup: it first collects the translation texts of exact matches, then returns
    ''' every vocabulary word whose translation text contains any of them (ordinal, case-sensitive
    ''' Contains). A word can appear once per matching string.
    ''' </summary>
    Public Function getSearchResultsMyTalleVo(ByVal term As String, ByVal _myTalleVo As MyTalleVo) As ArrayList
        Dim searchResults As New ArrayList
        Dim germanSearchResults As ArrayList = getSearchResultsGermanThai(term, _myTalleVo)
        Dim germanSearchText As String
        For Each germanSearchText In germanSearchResults
            For Each etWord As TortaBex.Word In _myTalleVo.WordList
                Dim translation As TortaBex.Word = _myTalleVo.getTranslation(etWord)
                If Not translation Is Nothing AndAlso Not String.IsNullOrEmpty(translation.TextOnly) AndAlso translation.TextOnly.Contains(germanSearchText) Then
                    searchResults.Add(etWord)
                End If
            Next
        Next
        Return searchResults
    End Function

    ''' <summary>
    ''' Returns the words not loaded from the database, in list order.
    ''' </summary>
    Public Function gjaltaDexMyTalleVo() As ArrayList
        Dim searchResults As New ArrayList
        Dim listWord As Word
        For Each listWord In wordList
            If listWord.SourceType = Word.SOURCE_TYPES.NOT_FROM_DB Then
                searchResults.Add(listWord)
            End If
        Next
        Return searchResults
    End Function

    ''' <summary>
    ''' Returns words whose text contains term, ignoring case. A leading "*" is stripped from term
    ''' and limits results to texts that start with "*", although the match itself can fall anywhere
    ''' in the text. An empty term yields no results because only non-empty matches count.
    ''' </summary>
    Public Function getSearchResults(ByVal term As String, ByVal ignoreString As String) As ArrayList
        Dim searchResults As New ArrayList
        Dim lookStartsWith As Boolean = False
        If term.StartsWith("*") Then
            term = term.Substring(1, term.Length - 1)
            lookStartsWith = True
        End If
        ' Between the escaped characters of term, the characters of ignoreString may appear any
        ' number of times: term "ab" with ignoreString "-" becomes "[-]*a[-]*b[-]*", which matches
        ' "a-b". ignoreString is placed inside the brackets unescaped, so its characters are read
        ' with character-class syntax.
        If Not ignoreString Is Nothing AndAlso Not ignoreString.Equals("") Then
            term = term.Replace(ignoreString, "")
            term = Regex.Escape(term)
            Dim pattern As String = ""
            For Each s As Char In term.ToCharArray
                pattern += s
                ' Escape backslashes get no class after them, so the class never splits a
                ' backslash from the character it escapes.
                If Not s.ToString.Equals("\") Then
                    pattern += "[" & ignoreString & "]*"
                End If
            Next
            term = "[" & ignoreString & "]*" & pattern
        Else
            term = Regex.Escape(term)
        End If
        Dim res As Match
        Dim w As Word
        For Each w In wordList
            Dim text As String = w.textOnly
            res = Regex.Match(text, term, RegexOptions.IgnoreCase)
            If lookStartsWith Then
                If text.StartsWith("*") Then
                    If res.Length > 0 Then searchResults.Add(w)
                End If
            Else
                If res.Length > 0 Then
                    searchResults.Add(w)
                End If
            End If
        Next
        Return searchResults
    End Function

    ''' <summary>
    ''' Records the selection as FoundAtOld and FoundAtLenOld so getSelectedWord can tell later
    ''' whether it is still in place.
    ''' </summary>
    Public Sub selectText(ByVal FoundAt As Integer, ByVal FoundAtLen As Integer) Implements IRichTextBoxExtData.selectText
        rtbe.Select(FoundAt, FoundAtLen)
        rtbe.SelectionStart = FoundAt
        rtbe.SelectionLength = FoundAtLen
        FoundAtOld = FoundAt
        FoundAtLenOld = FoundAtLen
    End Sub

    Private Function getTableCharCorrector(ByVal tableIdx As Integer) As Integer
        Return tableIdx - RichTextBoxMSExt.TABLE_MIN_IDX
    End Function

    ''' <summary>
    ''' Walks tables TABLE_MIN_IDX through 20, adding up their row counts, and returns the first
    ''' table whose running total exceeds rowIdx; tables that do not exist are skipped. With 4 and 3
    ''' rows, rowIdx 5 gives the second table. Returns -1 past the last row.
    ''' </summary>
    Public Function getTableIdx(ByVal rowIdx As Integer) As Integer
        Dim tableIdx As Integer = RichTextBoxMSExt.TABLE_MIN_IDX
        Dim c As Integer
        Do
            If Not rtbe.Tables.GetItem(tableIdx) Is Nothing Then
                c += rtbe.Tables.GetItem(tableIdx).Rows.Count
                If c > rowIdx Then
                    Return tableIdx
                End If
            End If
            tableIdx += 1
        Loop While tableIdx <= 20
        Return -1
    End Function

    ''' <summary>
    ''' Turns a list row into a 1-based row inside tableIdx by subtracting the rows of earlier
    ''' tables: rowIdx 5 with a 4-row first table gives row 2 of the second table.
    ''' </summary>
    Public Function getTableRow(ByVal rowIdx As Integer, ByVal tableIdx As Integer) As Integer
        Dim tblrowIdx As Integer = rowIdx
        For l As Integer = RichTextBoxMSExt.TABLE_MIN_IDX To tableIdx - 1
            tblrowIdx -= rtbe.Tables.GetItem(l).Rows.Count
        Next
        Return tblrowIdx + 1
    End Function

    Public Function getWord(ByVal wordIdx As Integer) As Word Implements IRichTextBoxExtData.getWord
        If wordIdx > -1 And wordIdx < wordList.Count Then
            Return wordList(wordIdx)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the last word when the remembered row is the last one and the caret has moved past
    ''' its recorded start. When the live selection still equals the recorded, non-empty one, it
    ''' returns the word or its selected translation; any other state returns Nothing.
    ''' </summary>
    Public Function getSelectedWord() As Word Implements IRichTextBoxExtData.getSelectedWord
        If rtbe.SelectionStart <> FoundAtOld Then
        End If
        If (wordIdxOld = wordList.Count - 1) And wordList.Count > 0 And wordIdxOld > -1 And rtbe.SelectionStart > FoundAtOld Then
            Return wordList(wordIdxOld)
        ElseIf wordList.Count > 0 And wordIdxOld > -1 AndAlso rtbe.SelectionStart = FoundAtOld And rtbe.SelectionLength = FoundAtLenOld And FoundAtLenOld > 0 Then
            If translationIsSelected Then
                Return wordList(wordIdxOld).getTranslation(translationIdx)
            Else
                Return wordList(wordIdxOld)
            End If
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Subtracts the box's reported offset and returns the last word whose start is not past the
    ''' position: offsets 0, 5, 8 and position 6 give word 1. Positions beyond the last start give
    ''' the last word, position 0 or less gives Nothing, and at least one word must be in the list.
    ''' </summary>
    Public Function getWordFromCharPosition(ByVal charPos As Integer) As Word
        If charPos > 0 Then
            Dim charPosNoTable As Integer = charPos - rtbe.getSelectionStartToSubtract
            Dim i As Integer
            For i = 0 To wordIndexList.Count - 2
                If wordIndexList(i + 1) > charPosNoTable Then
                    Exit For
                End If
            Next
            Return wordList(i)
        Else
            Return Nothing
        End If
    End Function

    Public Function singleTranslationIsSelected() As Boolean Implements IRichTextBoxExtData.singleTranslationIsSelected
        Return translationIsSelected
    End Function

    Public Function mainIsSelected() As Boolean Implements IRichTextBoxExtData.mainIsSelected
        Return mainWordIsSelected
    End Function

    ''' <summary>
    ''' Same scan as getWordFromCharPosition, applied to the box's live caret; the result is 0 for
    ''' an empty or one-entry offset list.
    ''' </summary>
    Public Function getRowIndex() As Integer Implements IRichTextBoxExtData.getRowIndex
        Dim charPos As Integer = rtbe.SelectionStart - rtbe.getSelectionStartToSubtract
        Dim i As Integer
        For i = 0 To wordIndexList.Count - 2
            If wordIndexList(i + 1) > charPos Then
                Exit For
            End If
        Next
        Return i
    End Function

    Public Sub calculateWordIndex() Implements IRichTextBoxExtData.calculateWordIndex
        wordIdxOld = getRowIndex()
    End Sub

    ''' <summary>
    ''' Computes the start of either the row's main word or one of its translation rows and records
    ''' it as the current selection. It returns the row, or -1 when the row is out of range or the
    ''' translation row is not found; in that case the previous translationIdx is restored.
    ''' </summary>
    Public Function selectRow_old(ByVal row As Integer, Optional ByVal translationRow As Integer = -1, Optional ByVal selectWithTranslated As Boolean = False) As Integer
        checkSelectionChanged = False
        If row < wordIndexList.Count Then
            Dim FoundAt As Integer = CInt(wordIndexList(row))
            Dim FoundAtLen As Integer
            Dim w As Word = wordList(row)
            If Not w Is Nothing Then
                ' The translation display is switched off only long enough to measure the main
                ' word, then restored, so the measured length excludes translation text.
                Dim wordTmpShowTextWithTranslation As Boolean = w.showTextWithTranslation
                w.showTextWithTranslation = False
                Dim FoundAtLenNoTranslation As Integer
                If onlyID Then
                    FoundAtLenNoTranslation = CInt(w.idLength(showTranslations))
                Else
                    FoundAtLenNoTranslation = w.textLength(showTranslations)
                End If
                w.showTextWithTranslation = wordTmpShowTextWithTranslation
                Dim FoundAtLenMainTranslationTmp As Integer
                Dim FoundAtLenTranslationTmp As Integer
                If translationRow = -1 Then 'select the main word (no translation selected)
                    ' With selectWithTranslated, the whole row counts as selected and neither the
                    ' main-word flag nor the translation flag is set.
                    If selectWithTranslated Then 'select the main word + its first translation within the row
                        translationIsSelected = False
                        mainWordIsSelected = False
                        FoundAt = FoundAt
                        FoundAtLen = w.textLength(doShowTranslations)
                    Else
                        If onlyID Then
                            FoundAtLen = CInt(w.idLength(doShowTranslations))
                        Else
                            FoundAtLen = w.textLength(doShowTranslations)
                        End If
                        mainWordIsSelected = True
                        translationIsSelected = False
                    End If
                Else
                    Dim backup As Integer = translationIdx
                    translationIdx = w.getRowIndex(translationRow, onlyID, FoundAtLenMainTranslationTmp, FoundAtLenTranslationTmp, True)

                    If translationIdx = -1 Then
                        translationIdx = backup
                        checkSelectionChanged = True
                        Return -1
                    End If
                    ' A translation starts after the main word and the translations before it,
                    ' whose lengths w.getRowIndex returns through its ByRef arguments.
                    FoundAt = FoundAt + FoundAtLenNoTranslation + FoundAtLenMainTranslationTmp
                    FoundAtLen = FoundAtLenTranslationTmp
                    mainWordIsSelected = False
                    translationIsSelected = True
                End If
                FoundAtLen = rtbe.SelectionLength
                FoundAtOld = FoundAt
                FoundAtLenOld = FoundAtLen
                wordIdxOld = row
                checkSelectionChanged = True
                Return wordIdxOld
            Else
                Return -1
            End If
        Else
            checkSelectionChanged = True
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Puts the recorded selection back into the box, or the start of the text when nothing was
    ''' recorded; returns False only for an empty list.
    ''' </summary>
    Public Function selectCurrentRow(ByVal selectTextToScroll As Boolean, Optional ByVal selectWithTranslated As Boolean = False) As Boolean Implements IRichTextBoxExtData.selectCurrentRow
        If wordList.Count = 0 Then
            Return False
        End If
        If FoundAtOld = 0 And FoundAtLenOld = 0 Then
            rtbe.Select(0, 0)
        Else
            checkSelectionChanged = False
            rtbe.SelectionStart = FoundAtOld
            rtbe.SelectionLength = FoundAtLenOld
            ' Selecting again at the recorded start plus the box's reported offset makes the box
            ' scroll to the row.
            If selectTextToScroll Then
                Dim id As Integer = rtbe.Tables.getItem(getTableIdx(wordIdxOld)).ID
                rtbe.select(FoundAtOld + rtbe.getSelectionStartToSubtract, FoundAtLenOld)
            End If
            ' Pending window messages are handled before scrolling left, so the scroll acts on the
            ' updated selection.
            Application.DoEvents()
            rtbe.scrollLeft()
            checkSelectionChanged = True
        End If
        Return True
    End Function

    ''' <summary>
    ''' Appends w at the end, not at its sorted position, unless an equal word is already present;
    ''' reprinting rebuilds the text and offsets but not the prefix table.
    ''' </summary>
    Public Sub addWord(ByRef w As Word, Optional ByVal reprint As Boolean = True, Optional ByVal selectWordOrFirstTranslation As Boolean = False) Implements IRichTextBoxExtData.addWord
        If Not w Is Nothing AndAlso Not wordList.Contains(w) Then wordList.Add(w)
        If Not w Is Nothing And reprint Then reprintText()
        percentageDone = 100
    End Sub

    ''' <summary>
    ''' Clears the box and rewrites every word, followed by a line break, recording each start
    ''' offset from the characters that writeId or writeText reports. Nothing entries still get an
    ''' offset but add no length, so the lists stay parallel. The old selection is restored by
    ''' position, so it can land on a different word if lengths changed.
    ''' </summary>
    Public Sub reprintText() Implements IRichTextBoxExtData.reprintText
        Dim selectionStartOld As Integer = rtbe.SelectionStart
        Dim selectionLengthOld As Integer = rtbe.SelectionLength
        wordIndexList.Clear()
        rtbe.Text = ""
        Dim w As Word
        Dim textLength As Integer
        For i As Integer = 0 To wordList.Count - 1
            wordIndexList.Add(textLength)
            w = CType(wordList(i), Word)
            If Not w Is Nothing Then
                If onlyID Then
                    textLength += w.writeId(rtbe, vbCrLf)
                Else
                    textLength += w.writeText(rtbe, vbCrLf)
                End If
            End If
        Next
        rtbe.SelectionStart = selectionStartOld
        rtbe.SelectionLength = selectionLengthOld
    End Sub

    ''' <summary>
    ''' Returns Nothing rather than an empty array for an empty list; without cloneEmpty the array
    ''' holds the same Word instances as the list.
    ''' </summary>
    Public Function getWords(Optional ByVal cloneEmpty As Boolean = False) As Word() Implements IRichTextBoxExtData.getWords
        If wordList.Count = 0 Then
            Return Nothing
        End If
        Dim w() As Word = New Word(wordList.Count - 1) {}
        For i As Integer = 0 To wordList.Count - 1
            Dim w2 As Word = CType(wordList(i), Word)
            Dim w3 As Word
            If cloneEmpty Then
                w3 = w2.cloneEmpty()
            Else
                w3 = w2
            End If
            w(i) = w3

        Next
        Return w
    End Function

    ''' <summary>
    ''' Plain string storage; it is not read from or written to the box.
    ''' </summary>
    Public Property Rtf() As String Implements IRichTextBoxExtData.Rtf
        Get
            Return myRtf
        End Get
        Set(ByVal value As String)
            myRtf = value
        End Set
    End Property

    Public Sub clearDataSet() Implements IRichTextBoxExtData.clearDataSet
        ds = Nothing
    End Sub

    ''' <summary>
    ''' With onlySaveDataSet the dataset is just stored. Otherwise a Nothing argument keeps the
    ''' current dataset, which must exist and have at least one table.
    ''' </summary>
    Public Sub setDataSet(ByVal ds As System.Data.DataSet, ByVal onlySaveDataSet As Boolean) Implements IRichTextBoxExtData.setDataSet
        If onlySaveDataSet Then
            Me.ds = ds
            Return
        End If

        If Not ds Is Nothing Then Me.ds = ds
        Dim wordTextStr(LEVELS) As WordTextString
        Dim wordTextStrOld(LEVELS) As WordTextString
        Dim wordListTmp As New ArrayList
        Dim i As Integer

        Dim textLength As Long
        Dim wordIdx As Integer
        Dim useRow As Boolean
        Dim myRtbe As New RichTextBoxMSExt
        myRtbe.setData(False)
        Dim myRows As System.Data.DataRowCollection = Me.ds.Tables(0).Rows

        Dim rtb As New System.Windows.Forms.RichTextBox
        For Each theTable As System.Data.DataTable In Me.ds.Tables
            ' Only tables whose name equals GeneratorCustom.getTableName(), compared without
            ' regard to case, are read. Columns are read by position: 3 text, 1 comment, 9 type, 6
            ' linked value, 4 link, with 8 and 5 read only when a link is present.
            If theTable.TableName = GeneratorCustom.getTableName() Then
                For Each dr As System.Data.DataRow In theTable.Rows
                    ' doStop is set by Dispose, which can run during the DoEvents call below and
                    ' end the loop between rows.
                    If doStop Then Exit For
                    Try
                        ' Column 10 (v) decides whether a row is used; a null value counts as used.
                        If dr(theTable.Columns(10)) IsNot DBNull.Value Then
                            useRow = CType(dr(theTable.Columns(10)), Boolean)
                        Else
                            useRow = True
                        End If
                        If useRow Then
                            Dim Text As String
                            Dim comment As String
                            Dim wordType As String
                            Dim linkedVal As String
                            Dim textLink As String
                            Dim textLinkThai As String
                            Dim textLinkDesc As String
                            If dr(theTable.Columns(3)) IsNot DBNull.Value Then Text = CType(dr(theTable.Columns(3)), String) Else Text = ""
                            If dr(theTable.Columns(1)) IsNot DBNull.Value Then comment = CType(dr(theTable.Columns(1)), String) Else comment = ""
                            If dr(theTable.Columns(9)) IsNot DBNull.Value Then wordType = CType(dr(theTable.Columns(9)), String) Else wordType = ""
                            If dr(theTable.Columns(6)) IsNot DBNull.Value Then linkedVal = CType(dr(theTable.Columns(6)), String) Else linkedVal = ""
                            If dr(theTable.Columns(4)) IsNot DBNull.Value Then
                                textLink = CType(dr(theTable.Columns(4)), String)
                                If dr(theTable.Columns(8)) IsNot DBNull.Value Then textLinkThai = CType(dr(theTable.Columns(8)), String) Else textLinkThai = ""
                                If dr(theTable.Columns(5)) IsNot DBNull.Value Then textLinkDesc = CType(dr(theTable.Columns(5)), String) Else textLinkDesc = ""
                            Else
                                textLink = ""
                                textLinkThai = ""
                                textLinkDesc = ""
                            End If


                            Dim tw As Word = New Word(Word.LANGUAGE.GERMAN, Text, comment, wordType, linkedVal, textLink, textLinkThai, textLinkDesc, Word.SOURCE_TYPES.FROM_DB, -1)

                            wordListTmp.Add(tw)
                            ' Offsets are appended to the existing list, which is not cleared
                            ' first, so it should be empty when a full load starts.
                            wordIndexList.Add(textLength)
                            For j As Integer = 0 To LEVELS - 1
                                Try
                                    wordTextStr(j) = New WordTextString(Text.Substring(0, j + 1))
                                    ' Unlike setDataReader, this checks Contains before Add, so
                                    ' duplicate prefixes are skipped without throwing; text
                                    ' shorter than the prefix length throws in Substring and is
                                    ' skipped.
                                    If Not wordTextStr(j).Equals(wordTextStrOld(j)) Then
                                        If Not wordFirstParts.Contains(wordTextStr(j)) Then
                                            wordFirstParts.Add(wordTextStr(j), wordIdx)
                                        End If
                                        wordTextStrOld(j) = wordTextStr(j)
                                    End If
                                Catch ex As Exception
                                End Try
                            Next
                            textLength += tw.textLength(doShowTranslations)

                            myRtbe.clear()
                            rtb.Clear()
                        End If
                    Catch ex As Exception
                        ' Any failure on a row shows a message and ends the application.
                        MessageBox.Show("RTBED.setDataSet Exception: " & ex.Message)
                        Application.Exit()
                    End Try
                    ' wordIdx counts only used rows, so prefix indexes match positions in wordListTmp; i
                    ' counts all rows and drives the progress event every 100 rows.
                    If useRow Then
                        wordIdx += 1
                    End If
                    i += 1
                    Application.DoEvents()
                    If i Mod 100 = 0 Then
                        RaiseEvent progress(i, theTable.Rows.Count)
                    End If
                Next
            End If
        Next
        wordTextStr = Nothing
        wordTextStrOld = Nothing
        wordList = wordListTmp
        percentageDone = 100
    End Sub

    ''' <summary>
    ''' Sets only the stop flag, which setDataSet checks before each row.
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        doStop = True
    End Sub
End Class
