' Looks up entries in a shared German–Thai DataSet and turns matching rows into Word objects.
' checkStartupDone loads the DataSet on the first lookup, and later calls read the same shared
' table until unload clears it. getGermanToThai filters the table with DataTable.Select
' expressions built from the search text. With onlyWord it adds a second pass over copies of the
' table whose text columns have spaces and hyphens removed. getGermanToThai_Online_Woerterbuch
' instead scans every row and tags each hit with how it matched, and
' getSearchResultsGermanThaiGerman goes from a German term to Thai texts and back to the entries
' and list words that contain them.
Imports TortaBex
Imports System.Data.OleDb

<CLSCompliant(True)> _
Public Class Translater

    Private Const RUNTIME_DS_AS_ARRAY As Boolean = False

    ''' <summary>
    ''' Cached row count for getWordsCount. Zero means not counted yet, and unload resets it to
    ''' zero.
    ''' </summary>
    Private Shared wordsCount As Integer
    ''' <summary>
    ''' Set True by checkStartupDone together with startupDone. getGermanToThai and getWordsCount
    ''' read it to choose between the in-memory table and the OleDb queries.
    ''' </summary>
    Private Shared useDataSetBin As Boolean

    Private Shared configurationAppSettings As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader()
    ''' <summary>
    ''' Guards checkStartupDone so the DataSet is fetched only once. unload sets it back to False.
    ''' </summary>
    Private Shared startupDone As Boolean
    ''' <summary>
    ''' Shared DataSet read by all lookups. Its table named by Rtf.GeneratorCustom.getTableName is
    ''' the one every method filters or scans.
    ''' </summary>
    Private Shared ds As TortaBex.dsGermanThai

    Public Shared g As Rtf.GeneratorCustom
    Private Shared rows() As TortaBex.dsGermanThai.aRow

    ''' <summary>
    ''' Built once, on the first onlyWord lookup, as copies of the lookup table. In each copy,
    ''' column "g" (German copy) or "t" (Thai copy) holds the text without spaces and hyphens, and
    ''' column 5 is overwritten with the original text. Neither later calls nor unload rebuild them.
    ''' </summary>
    Private Shared tWithoutSpaceGerman As DataTable
    Private Shared tWithoutSpaceThai As DataTable

    ''' <summary>
    ''' Backing fields for arrayStartIndex and arrayEndIndex. They are shared, so every caller in
    ''' the process sees the same values. getWordsCount sets endIdx to the count minus one when it
    ''' counts through OleDb.
    ''' </summary>
    Private Shared startIdx As Integer = 0
    Private Shared endIdx As Integer = 0

    <CLSCompliant(True)> _
    Public Enum dict_type
        de_or_ls
        th
        ''' <summary>
        ''' ls takes the value of de_or_ls, so both are 0 and th is 1.
        ''' </summary>
        ls = de_or_ls
    End Enum


    ''' <summary>
    ''' Reads and writes the shared startIdx, so the value is common to all callers.
    ''' </summary>
    Public Shared Property arrayStartIndex() As Integer
        Get
            Return startIdx
        End Get
        Set(ByVal Value As Integer)
            startIdx = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the shared endIdx, which getWordsCount may also overwrite.
    ''' </summary>
    Public Shared Property arrayEndIndex() As Integer
        Get
            Return endIdx
        End Get
        Set(ByVal Value As Integer)
            endIdx = Value
        End Set
    End Property

    ''' <summary>
    ''' Fetches the shared DataSet on the first call only, passing that call's dict. Later calls
    ''' ignore their dict until unload clears startupDone. Both flags are set together, so
    ''' useDataSetBin is True whenever startupDone is.
    ''' </summary>
    Private Shared Sub checkStartupDone(ByVal dict As String)

        If Not startupDone Then

            ' CType throws if the loaded object is not a dsGermanThai. startupDone then stays
            ' False, so the next call tries to load again.
            ds = CType(g.getDS(dict), dsGermanThai)

            useDataSetBin = True

            startupDone = True

        End If
    End Sub


    ''' <summary>
    ''' Runs one lookup per input word through the single-word overload, with onlyWord and wildcard
    ''' left False, so each word gets the exact-match search. A Nothing array returns Nothing, and
    ''' an empty array gives an empty result.
    ''' </summary>
    Public Shared Function getGermanToThai(ByVal dict As String, ByVal words() As TortaBex.Word) As TortaBex.Word()()
        If words Is Nothing Then Return Nothing

        ' Jagged result with one slot per input word, holding that word's array of matches.
        Dim resultWords()() As TortaBex.Word = New TortaBex.Word(words.Length - 1)() {}
        For i As Integer = 0 To words.Length - 1
            ' ShowTextWithTranslation is cleared for each lookup and then restored, also when the
            ' lookup fails, so each caller's Word keeps its setting. Result i belongs to input word i.
            Dim showTextWithTranslation As Boolean = words(i).ShowTextWithTranslation
            words(i).ShowTextWithTranslation = False

            Try
                resultWords(i) = getGermanToThai(dict, words(i))
            Finally
                words(i).ShowTextWithTranslation = showTextWithTranslation
            End Try
        Next

        Return resultWords
    End Function


    ''' <summary>
    ''' Gibt alle ähnlichstenWörter zurück. dict ="de or ls" oder "de-th" und "th-de" 
    ''' </summary>
    Public Shared Function getGermanToThai(ByVal dict As String, ByVal word As Word, Optional ByVal onlyWord As Boolean = False, Optional ByVal wildcard As Boolean = False) As Word()

        ' Reverse lookup happens only for onlyWord searches in "th-de". Then the row text checks
        ' read the Thai column "t", the German column "g" is returned, and the words are marked
        ' Thai. "th-de" with onlyWord False checks against "g" like the other directions.
        Dim reverseContextLookup As Boolean = onlyWord AndAlso dict.Equals("th-de")
        Dim originalDict As String = dict
        ' "de or ls" is mapped to "de-th" for loading and for column choice. originalDict keeps
        ' the caller's value so the filters below can also admit German entries written with a
        ' leading "*".
        If originalDict.Equals("de or ls") Then
            dict = "de-th"
        End If

        ' Reverse lookups load with "de-th". Since checkStartupDone acts only on its first call,
        ' this matters only when it runs before any other lookup.
        If reverseContextLookup Then
            checkStartupDone("de-th")
        Else
            checkStartupDone(dict)
        End If

        ' Starts with one slot and is resized to the match count at the end.
        Dim result(0) As TortaBex.Word
        Dim resultList As ArrayList = New ArrayList

        Dim i As Integer
        Dim translations As DataRow()
        Dim translation As DataRow
        Dim t As DataTable = Nothing

        Dim wordToSearch As String = ""
        Dim wordToSearchOriginal As String = ""
        Dim hasComments As Boolean
        Dim curIdx As Integer

        If useDataSetBin Then

            ' A non-empty LinkTo replaces the word's text as the search term, so linked words are
            ' looked up under their target.
            If Not word.LinkTo Is Nothing AndAlso Not word.LinkTo.Equals("") Then
                wordToSearchOriginal = word.LinkTo

            Else
                wordToSearchOriginal = word.getText
            End If
            ' VB string comparison treats Nothing like "", so a word whose Comments is Nothing
            ' counts as having none.
            hasComments = word.Comments <> ""

            ' Free-text searches (onlyWord) ignore comments and lowercase the term. The accept
            ' test below compares it with ToLower of each row. DataTable.Select string comparisons
            ' ignore case unless the table's CaseSensitive is set.
            If onlyWord Then
                hasComments = False
                wordToSearchOriginal = wordToSearchOriginal.ToLower
            End If

            ' The same table serves every direction. Only the column searched and the column
            ' returned change.
            t = ds.Tables(Rtf.GeneratorCustom.getTableName)

            ' Column "s" is filled on the first onlyWord search. When the first row has no value,
            ' every row gets its table position 0, 1, 2 and so on, so the sort by "s" below
            ' follows table order and each Word gets a position. The test reads Rows(0), so the
            ' table must hold at least one row, and numbering happens once per loaded DataSet.
            If onlyWord AndAlso t.Rows(0)("s") Is System.DBNull.Value Then
                curIdx = 0
                For Each r As DataRow In t.Rows
                    r("s") = curIdx
                    curIdx += 1
                Next
            End If

            If onlyWord Then
                Dim searchColumn As String = ""
                wordToSearch = ""
                ' A term containing "*" always searches column "g", and only rows whose text
                ' starts with a literal "*", whatever the direction.
                If wordToSearchOriginal.IndexOf("*") > -1 Then
                    searchColumn = "g"
                    If wildcard Then

                        Dim temp As String = wordToSearchOriginal.Replace("*", "")
                        temp = temp.Replace("'", "''")

                        ' In DataTable LIKE both "*" and "%" are wildcards. For "*haus" this gives
                        ' g like '*haus %' or g like '*% haus %' or g like '*% haus'. That is
                        ' "haus" followed by a space, "haus" between spaces, or "haus" at the end
                        ' after a space.
                        wordToSearch = "g like '*" & temp & " %' or g like '*% " & temp & " %' or g like '*% " & temp & "'"
                    Else

                        Dim temp As String = wordToSearchOriginal.Replace("*", "")
                        temp = temp.Replace("'", "''")

                        ' For "*haus" the result is g like '[*]%' and (g = '*haus'). "[*]" escapes
                        ' the star, so the row must start with a literal "*" and equal the term.
                        ' Quotes are doubled so the term cannot close the string literal early.
                        wordToSearch = searchColumn & " = '*" & temp & "'"
                        wordToSearch = wordToSearch.Replace("%*", "%").Replace(" *", " ")
                        wordToSearch = searchColumn & " like '[*]%' and (" & wordToSearch & ")"

                    End If
                Else

                    If dict.Equals("th-de") Then
                        searchColumn = "t"
                        ' Reverse searches without "*" compare column "t" for equality. The accept
                        ' test later still checks length.
                        wordToSearch = searchColumn & " = '" & wordToSearchOriginal.Replace("'", "''") & "'"
                    Else
                        searchColumn = "g"
                        If Not wildcard Then

                            ' For "haus" this gives g ='haus' or (g like 'haus (%' and g like
                            ' '%)'). It matches the bare entry or the entry followed by a
                            ' parenthesised note, such as "haus (das)".
                            wordToSearch = searchColumn & " ='" & wordToSearchOriginal.Replace("'", "''") &
                                        "' or (" & searchColumn & " like '" & wordToSearchOriginal.Replace("'", "''") & " (%' and " &
                                    searchColumn & " like '%)')"
                        Else

                            ' Wildcard mode accepts the bare entry or any row containing the term
                            ' anywhere.
                            wordToSearch = searchColumn & " ='" & wordToSearchOriginal.Replace("'", "''") &
                            "' or (" & searchColumn & " like '%" & wordToSearchOriginal.Replace("'", "''") & "%')"

                        End If

                        ' For "de or ls" the starred patterns, built as for a "*" term, are ORed
                        ' with the plain patterns kept in exact, so "haus" also finds "*haus".
                        If originalDict.Equals("de or ls") Then

                            Dim exact As String = wordToSearch

                            If wildcard Then

                                Dim temp As String = wordToSearchOriginal.Replace("*", "")
                                temp = temp.Replace("'", "''")

                                wordToSearch = "g like '*" & temp & " %' or g like '*% " & temp & " %' or g like '*% " & temp & "'"


                            Else

                                Dim temp As String = wordToSearchOriginal.Replace("*", "")
                                temp = temp.Replace("'", "''")

                                wordToSearch = searchColumn & " = '*" & temp & "'"
                                wordToSearch = wordToSearch.Replace("%*", "%").Replace(" *", " ")
                                wordToSearch = searchColumn & " like '[*]%' and (" & wordToSearch & ")"

                            End If

                            wordToSearch = "(" & wordToSearch & ") or (" & exact & ")"
                        End If

                    End If
                End If

            Else

                ' Exact lookups (onlyWord False) match on text, and also on comments and type when
                ' given. "haus" of type "n" with comment "x" gives c='x' and g='haus' and y='n'.
                ' Type "pl" drops the type condition.
                If hasComments Then
                    wordToSearch = "c='" & word.Comments.Replace("'", "''") & "' and "
                End If
                wordToSearch &= "g='" & wordToSearchOriginal.Replace("'", "''") & "'"

                If Not word.type.Equals("pl") Then
                    wordToSearch &= " and y='" & word.type.Replace("'", "''") & "'"
                End If
            End If

            ' Rows come back sorted by column "s".
            translations = t.Select(wordToSearch, "s")

            i = 0

            For Each translation In translations

                Dim germanTranslation As String = ""
                Dim comments As String = ""
                Dim iDictType As String = ""
                Dim iGermanLink As String = ""
                Dim iThaiLink As String = ""
                Dim iGermanLinkDisplayName As String = ""
                Dim curWordOriginal As String = ""
                Dim pos As Integer = -1

                ' The row text checked against the term is "t" for reverse lookups and "g"
                ' otherwise. DBNull leaves it empty.
                If reverseContextLookup Then
                    If translation.Item("t") IsNot System.DBNull.Value Then
                        curWordOriginal = translation.Item("t").ToString()
                    End If
                Else
                    If translation.Item("g") IsNot System.DBNull.Value Then
                        curWordOriginal = translation.Item("g").ToString()
                    End If
                End If

                Dim match As Boolean = True

                ' A term starting with "*" keeps only rows that also start with "*". This test and
                ' the ones below take the first character with Substring(0, 1), so they need a
                ' non-empty term and row text.
                If onlyWord AndAlso wordToSearchOriginal.Substring(0, 1).Equals("*") AndAlso Not curWordOriginal.Substring(0, 1).Equals("*") Then
                    match = False
                End If

                If match Then

                    Dim acceptWord As Boolean = False

                    ' Wildcard results keep every row, except starred rows when the term itself
                    ' has no leading "*".
                    If wildcard Then

                        acceptWord = True
                        If Not wordToSearchOriginal.Substring(0, 1).Equals("*") AndAlso curWordOriginal.Substring(0, 1).Equals("*") Then
                            acceptWord = False
                        End If
                    Else
                        If onlyWord Then

                            ' A row is kept when it has the term's length, since the Select filter
                            ' already fixed its text, or when it starts with the term plus a
                            ' space. For "haus", "haus (das)" passes because its first five
                            ' characters are "haus ", while "hausboot" fails. Length equality is
                            ' tested first, so the Substring only runs on longer rows and stays
                            ' within the text.
                            acceptWord = (curWordOriginal.Length = wordToSearchOriginal.Length) OrElse (curWordOriginal.Length >= wordToSearchOriginal.Length AndAlso
                                                                            curWordOriginal.ToLower.Substring(0, wordToSearchOriginal.Length + 1) = wordToSearchOriginal & " ")

                            If originalDict.Equals("de or ls") AndAlso Not acceptWord Then
                                ' For "de or ls" a row one character longer is also kept. This
                                ' admits the starred form: "*haus" has length 5 against 4 for
                                ' "haus".
                                acceptWord = (curWordOriginal.Length = wordToSearchOriginal.Length + 1) OrElse (curWordOriginal.Length >= wordToSearchOriginal.Length + 1 AndAlso
                                                                            curWordOriginal.ToLower.Substring(0, wordToSearchOriginal.Length + 2) = wordToSearchOriginal & " ")
                            End If

                        Else

                            ' Exact lookups keep only rows as long as the search text. Rows the
                            ' filter let through with a different length are dropped.
                            acceptWord = (curWordOriginal.Length = wordToSearchOriginal.Length)
                        End If
                    End If

                    If acceptWord Then

                        ' The value returned is the other column: "g" for reverse lookups, "t"
                        ' otherwise.
                        If reverseContextLookup Then
                            If translation.Item("g") IsNot System.DBNull.Value Then
                                germanTranslation = translation.Item("g").ToString()
                            End If
                        Else
                            If translation.Item("t") IsNot System.DBNull.Value Then
                                germanTranslation = translation.Item("t").ToString()
                            End If
                        End If

                        If translation.Item("c") IsNot System.DBNull.Value Then
                            comments = translation.Item("c").ToString()
                        End If
                        ' A comment equal to the input word's comment is blanked, so results only
                        ' carry comments that differ from the input's.
                        If comments = word.Comments Then
                            comments = ""
                        End If
                        If translation.Item("y") IsNot System.DBNull.Value Then
                            iDictType = translation.Item("y").ToString()
                        End If
                        ' The three link columns are read together, and only when "gl" has a
                        ' value.
                        If translation.Item("gl") IsNot System.DBNull.Value Then
                            iGermanLink = translation.Item("gl").ToString()
                            iThaiLink = translation.Item("tl").ToString()
                            iGermanLinkDisplayName = translation.Item("gld").ToString()
                        End If

                        ' The row position, or -1 when "s" is empty, is passed to the Word.
                        If translation.Item("s") IsNot System.DBNull.Value Then
                            pos = CInt(translation.Item("s"))
                        Else
                            pos = -1
                        End If

                        ' Only free-text searches pass the matched row text on as linkedVal:
                        ' column "t" for reverse lookups, column 3 by index otherwise. Other
                        ' lookups pass "".
                        Dim linkedVal As String = ""
                        If onlyWord Then
                            If reverseContextLookup Then
                                linkedVal = translation.Item("t").ToString()

                            Else
                                linkedVal = translation.Item(3).ToString()
                            End If

                        End If

                        Dim myWord As Word = Nothing

                        ' Reverse results are marked Thai, all others German.
                        If reverseContextLookup Then
                            myWord = New Word(Word.LANGUAGE.TH, germanTranslation, comments, iDictType, linkedVal, iGermanLink, iThaiLink, iGermanLinkDisplayName, TortaBex.Word.SOURCE_TYPES.JaltaDex, pos)
                        Else
                            myWord = New Word(Word.LANGUAGE.DE, germanTranslation, comments, iDictType, linkedVal, iGermanLink, iThaiLink, iGermanLinkDisplayName, TortaBex.Word.SOURCE_TYPES.JaltaDex, pos)
                        End If

                        resultList.Add(myWord)
                    End If
                End If
            Next

        Else

            Dim db As OleDbConnection = New OleDbConnection()
            db.ConnectionString = Rtf.GeneratorCustom.getTranslationDBConnectionString()
            db.Open()

            Dim cmd As OleDbCommand

            If Not word.Comments = "" Then
                cmd = New OleDbCommand("select * from tblQryGermanThai where comments=@comments and german=@german and len(german)=len(@german) and wordType=@wordType", db)
                cmd.Parameters.AddWithValue("comments", word.Comments)
            Else
                cmd = New OleDbCommand("select * from tblQryGermanThai where german=@german and len(german)=len(@german) and wordType=@wordType", db)
            End If
            cmd.Parameters.AddWithValue("german", word.getText())
            cmd.Parameters.AddWithValue("wordType", word.type)

            Dim reader As OleDbDataReader = cmd.ExecuteReader()

            Dim germanTranslation As String
            Dim comments As String
            Dim iDictType As String
            Dim iGermanLink As String
            Dim iThaiLink As String
            Dim iGermanLinkDisplayName As String
            Dim curWord As String

            While reader.Read()

                germanTranslation = ""
                comments = ""
                iDictType = ""
                iGermanLink = ""
                iThaiLink = ""
                iGermanLinkDisplayName = ""
                curWord = ""

                If Not reader.GetValue(3) Is System.DBNull.Value Then
                    curWord = reader.GetString(3)
                End If

                If curWord.Length = word.getText.Length Then

                    If Not reader.GetValue(4) Is System.DBNull.Value Then
                        germanTranslation = reader.GetString(4)
                    End If

                    If Not reader.GetValue(2) Is System.DBNull.Value Then
                        comments = reader.GetString(2)
                    End If
                    If comments = word.Comments Then
                        comments = ""
                    End If
                    If Not reader.GetValue(5) Is System.DBNull.Value Then
                        iDictType = reader.GetString(5)
                    End If
                    If Not reader.GetValue(7) Is System.DBNull.Value Then
                        iGermanLink = reader.GetString(7)
                        iThaiLink = reader.GetString(10)
                        iGermanLinkDisplayName = reader.GetString(8)
                    End If

                    Dim tempword As TortaBex.Word = New TortaBex.Word(TortaBex.Word.LANGUAGE.DE, germanTranslation, comments, iDictType, "", iGermanLink, iThaiLink, iGermanLinkDisplayName, TortaBex.Word.SOURCE_TYPES.JaltaDex, -1)
                    resultList.Add(tempword)
                End If
            End While
            reader.Close()
            reader = Nothing
            db.Close()
            db = Nothing
        End If

        ' Free-text searches add a second pass. It runs pattern matches against the table and
        ' equality matches against the stripped copies. Spaces and hyphens are removed from both
        ' the term and the copied text, so the term "abi tur" finds a row "Abitur".
        If onlyWord Then

            Dim matchedRows As DataRow()
            Dim temp As String
            Dim selectStr As String
            Dim resultListWithoutSpace As ArrayList = New ArrayList

            ' The copies are made from the table of the first onlyWord call, after its "s"
            ' numbering above, so they carry positions. Both copies are built in the same pass, so
            ' tWithoutSpaceThai is set whenever tWithoutSpaceGerman is.
            If tWithoutSpaceGerman Is Nothing Then
                tWithoutSpaceGerman = t.Copy()
                For Each r As DataRow In tWithoutSpaceGerman.Rows
                    r.BeginEdit()

                    ' Column 5 is overwritten with the full text before stripping. The result loop
                    ' reads it back for rows of the copies.
                    r.Item(5) = r.Item("g")
                    ' Together with the hyphen step below, a text "ab-c d" ends as "abcd".
                    temp = Replace(r.Item("g"), " ", "")

                    'Für Fälle im Internet

                    'Original: abi|turso, -sorsi
                    'Leerzeichen entfernen: abi|tur|sor, |

                    'Original: Abita, -pe
                    'Thai: อาบิต้า
                    'Leerzeichen entfernen: อาบิต, อา  

                    temp = Replace(temp, "-", "")
                    r.Item("g") = temp
                    r.EndEdit()
                Next
                tWithoutSpaceThai = t.Copy()
                For Each r As DataRow In tWithoutSpaceThai.Rows
                    r.BeginEdit()

                    r.Item(5) = r.Item("t")
                    ' Same stripping for the Thai text in column "t" of the second copy.
                    temp = Replace(r.Item("t"), " ", "")
                    temp = Replace(temp, "-", "")
                    r.Item("t") = temp
                    r.EndEdit()
                Next
            End If

            Dim selectStrWithoutSpace As String = ""
            Dim selectSTrWithoutSpaceEqual As String = ""

            Dim searchColumn As String = ""

            ' Quotes are doubled, and spaces and hyphens are removed to match how the copies were
            ' stripped. The term was already lowercased above.
            wordToSearchOriginal = replaceIgnoredChars(wordToSearchOriginal.Replace("'", "''"))


            ' A starred term searches starred German rows. For "*haus" the two Replace calls drop
            ' stars that follow "%" or a space, leaving g like '*haus%' or g like '%haus' or g
            ' like '% haus %'. The equality filter is g like '[*]%' and (g = '*haus').
            If wordToSearchOriginal.IndexOf("*") > -1 Then

                searchColumn = "g"

                selectStr = searchColumn & " like '" & wordToSearchOriginal & "%' or " & searchColumn & " like '%" & wordToSearchOriginal & "' or " & searchColumn & " like '% " & wordToSearchOriginal & " %'"

                selectStr = selectStr.Replace("%*", "%").Replace(" *", " ")

                selectStr = searchColumn & " like '[*]%' and (" & selectStr & ")"

                selectSTrWithoutSpaceEqual = searchColumn & " like '[*]%' and (" & searchColumn & " = '" & wordToSearchOriginal & "')"
            Else

                If dict.Equals("th-de") Then
                    searchColumn = "t"
                    ' Reverse terms match any Thai text containing them, and the equality filter
                    ' runs on the stripped Thai copy.
                    selectStr = searchColumn & " like '%" & wordToSearchOriginal & "%'"
                    selectStr = selectStr.Replace("%*", "%").Replace(" *", " ")
                    selectSTrWithoutSpaceEqual = searchColumn & " = '" & wordToSearchOriginal & "'"
                Else
                    searchColumn = "g"
                    ' Plain German terms match unstarred rows where the term stands as a
                    ' space-separated word: in the middle, at the start or at the end. For "haus",
                    ' "das haus" and "haus am see" match, but "hausboot" does not.
                    selectStr = searchColumn & " not like '[*]%' and (" & searchColumn & " like '% " & wordToSearchOriginal & " %' or " & searchColumn & " like '" & wordToSearchOriginal & " %' or " & searchColumn & " like '% " & wordToSearchOriginal & "')"


                    ' The equality filter runs against the stripped copy, so a row "haus boot"
                    ' matches the term "hausboot".
                    selectSTrWithoutSpaceEqual = searchColumn & " not like '[*]%' and (" & searchColumn & " = '" & wordToSearchOriginal & "')"

                    ' "de or ls" ORs the starred patterns, built as for a "*" term, with the plain
                    ' ones saved above. This applies to both the pattern filter and the equality
                    ' filter.
                    If originalDict.Equals("de or ls") Then
                        ' Hier German suchen
                        Dim selectStrGerman As String = selectStr
                        Dim selectSTrWithoutSpaceEqualGerman As String = selectSTrWithoutSpaceEqual

                        selectStr = searchColumn & " like '" & wordToSearchOriginal & "%' or " & searchColumn & " like '%" & wordToSearchOriginal & "' or " & searchColumn & " like '% " & wordToSearchOriginal & " %'"

                        selectStr = selectStr.Replace("%*", "%").Replace(" *", " ")
                        selectStr = searchColumn & " like '[*]%' and (" & selectStr & ")"

                        selectSTrWithoutSpaceEqual = searchColumn & " like '[*]%' and (" & searchColumn & " = '" & wordToSearchOriginal & "')"

                        selectStr = "(" & selectStr & ") or (" & selectStrGerman & ")"
                        selectSTrWithoutSpaceEqual = "(" & selectSTrWithoutSpaceEqual & ") or (" & selectSTrWithoutSpaceEqualGerman & ")"
                    End If

                End If

            End If


            ' The word patterns run against the original table. The equality filter runs against
            ' the stripped copy below. translations collects the matches of both, after the
            ' primary matches, which resultList already holds.
            translations = New DataRow() {}
            ' Unlike the first Select, these rows are not sorted by "s".
            matchedRows = t.Select(selectStr)


            If matchedRows.Length > 0 Then

                ' The array grows to append the new rows. With 2 rows already held and 3 new,
                ' ReDim Preserve gives length 5 and CopyTo starts at index 2.
                Dim newLength As Integer = translations.Length + matchedRows.Length
                ReDim Preserve translations(newLength - 1)
                matchedRows.CopyTo(translations, translations.Length - matchedRows.Length)
            End If

            If Not selectSTrWithoutSpaceEqual.Equals("") Then

                ' The equality filter runs on the Thai copy for reverse lookups and on the German
                ' copy otherwise.
                If reverseContextLookup Then
                    matchedRows = tWithoutSpaceThai.Select(selectSTrWithoutSpaceEqual)
                Else
                    matchedRows = tWithoutSpaceGerman.Select(selectSTrWithoutSpaceEqual)
                End If

                If matchedRows.Length > 0 Then

                    Dim newLength As Integer = translations.Length + matchedRows.Length
                    ReDim Preserve translations(newLength - 1)
                    matchedRows.CopyTo(translations, translations.Length - matchedRows.Length)
                End If
            End If


            ' These rows skip the acceptance tests of the first pass. Every row from either Select
            ' becomes a Word, with reverse lookups returning "g" and marking the word Thai.
            For Each translation In translations
                Dim germanTranslation As String = ""
                Dim comments As String = ""
                Dim iDictType As String = ""
                Dim iGermanLink As String = ""
                Dim iThaiLink As String = ""
                Dim iGermanLinkDisplayName As String = ""
                Dim pos As Integer = -1

                If reverseContextLookup Then
                    If translation.Item("t") IsNot System.DBNull.Value Then
                        translation.Item("t").ToString()

                    End If

                    If translation.Item("g") IsNot System.DBNull.Value Then
                        germanTranslation = translation.Item("g").ToString()
                    End If
                Else
                    If translation.Item("g") IsNot System.DBNull.Value Then
                        translation.Item("g").ToString()
                    End If

                    If translation.Item("t") IsNot System.DBNull.Value Then
                        germanTranslation = translation.Item("t").ToString()
                    End If


                End If

                If translation.Item("s") IsNot System.DBNull.Value Then
                    pos = CInt(translation.Item("s"))
                Else
                    pos = -1
                End If


                If translation.Item("c") IsNot System.DBNull.Value Then
                    comments = translation.Item("c").ToString()
                End If
                If comments = word.Comments Then
                    comments = ""
                End If
                If translation.Item("y") IsNot System.DBNull.Value Then
                    iDictType = translation.Item("y").ToString()
                End If
                If translation.Item("gl") IsNot System.DBNull.Value Then
                    iGermanLink = translation.Item("gl").ToString()
                    iThaiLink = translation.Item("tl").ToString()
                    iGermanLinkDisplayName = translation.Item("gld").ToString()
                End If

                Dim linkedVal As String = ""
                ' Rows of the stripped copies hold the unstripped text in column 5.
                If translation.Table Is t Then
                    linkedVal = translation.Item(If(reverseContextLookup, "t", "g")).ToString()
                Else
                    linkedVal = translation.Item(5).ToString()
                End If


                Dim myWord As TortaBex.Word = Nothing

                If reverseContextLookup Then
                    myWord = New TortaBex.Word(TortaBex.Word.LANGUAGE.TH, germanTranslation, comments, iDictType, linkedVal, iGermanLink, iThaiLink, iGermanLinkDisplayName, TortaBex.Word.SOURCE_TYPES.JaltaDex, pos)
                Else
                    myWord = New TortaBex.Word(TortaBex.Word.LANGUAGE.DE, germanTranslation, comments, iDictType, linkedVal, iGermanLink, iThaiLink, iGermanLinkDisplayName, TortaBex.Word.SOURCE_TYPES.JaltaDex, pos)
                End If

                ' ArrayList.Contains compares with Equals, so which Words count as duplicates
                ' depends on Word's own Equals.
                If Not resultListWithoutSpace.Contains(myWord) Then
                    resultListWithoutSpace.Add(myWord)
                End If
            Next

            ' Pattern and stripped-text matches are appended after the primary matches, and only
            ' when resultList lacks them, so the primary matches keep their lead.
            For Each w As Word In resultListWithoutSpace
                If Not resultList.Contains(w) Then
                    resultList.Add(w)
                End If
            Next
        End If


        ' Resizes to the match count. With no matches, ReDim to -1 gives an empty array, not
        ' Nothing.
        ReDim Preserve result(resultList.Count - 1)

        i = 0
        ' Order is first-pass matches in "s" order, then any second-pass additions.
        For Each w As Word In resultList
            result(i) = w
            i = i + 1
        Next

        Return result
    End Function

    ''' <summary>
    ''' Scans every row of the table rather than using Select, and returns each hit as a WordFound
    ''' tagged with how its "g" text matched. The term drops its stars and is lowercased, and so is
    ''' each row's text, so matching ignores case.
    ''' </summary>
    Public Shared Function getGermanToThai_Online_Woerterbuch(ByVal dict As String, ByVal word As Word, Optional ByVal onlyWord As Boolean = False, Optional ByVal wildcard As Boolean = False) As WordFound()
        Dim tempResults As ArrayList = New ArrayList
        Dim resultList(0) As WordFound

        ' Direction handling follows getGermanToThai, except that matching always reads "g". Only
        ' onlyWord "th-de" searches return "g" and mark results Thai.
        Dim reverseContextLookup As Boolean = onlyWord AndAlso dict.Equals("th-de")
        If dict.Equals("de or ls") Then
            dict = "de-th"
        End If

        If reverseContextLookup Then
            checkStartupDone("de-th")
        Else
            checkStartupDone(dict)
        End If

        Dim t As DataTable
        Dim dictType As String = ""

        t = ds.Tables(Rtf.GeneratorCustom.getTableName)

        ' Same numbering of "s" as in getGermanToThai, so the table must hold at least one row.
        If onlyWord AndAlso t.Rows(0)("s") Is System.DBNull.Value Then
            Dim curIdx As Integer = 0
            For Each r As DataRow In t.Rows
                r("s") = curIdx
                curIdx += 1
            Next
        End If

        ' A Nothing TextOnly becomes "". With an empty term, every row of type "de" is a hit,
        ' because Contains("") is true.
        Dim wordToSearchOriginal = (If(word.TextOnly, "")).Replace("*", "").ToLower
        ' The stripped form, such as "abi-tur" becoming "abitur", drives the fallback tests below.
        Dim wordToSearchOriginalWithoutSpace = Replace(wordToSearchOriginal, " ", "").Replace("-", "")

        For Each r As DataRow In t.Rows


            ' A DBNull in "y" gives an empty type.
            dictType = ""
            If r.Item("y") IsNot System.DBNull.Value Then
                dictType = r.Item("y").ToString

            End If

            ' VB's & turns a DBNull "g" into "", so such rows give an empty term text.
            Dim termWord As String = CStr(r.Item("g") & "").ToLower

            Dim wordFoundType As WordFound.wordFoundType = WordFound.wordFoundType.none

#Region "Starts with original"
            ' startsWithOriginal covers the exact entry, its starred form and, below, the entry
            ' followed by " (". For "haus", the rows "haus", "*haus" and "haus (das)" all qualify.
            If termWord = wordToSearchOriginal OrElse termWord = "*" & wordToSearchOriginal Then
                wordFoundType = WordFound.wordFoundType.startsWithOriginal
            End If


            If Not wordFoundType = WordFound.wordFoundType.startsWithOriginal Then

                If (termWord.StartsWith(wordToSearchOriginal & " (") OrElse termWord.StartsWith("*" & wordToSearchOriginal & " (")) Then


                    wordFoundType = WordFound.wordFoundType.startsWithOriginal
                ElseIf dictType.Equals("de") Then
                    If (termWord.Contains(wordToSearchOriginal)) Then
                        wordFoundType = WordFound.wordFoundType.containsOriginal
                    End If
                Else
                    If termWord.StartsWith("*" & wordToSearchOriginal & " ") OrElse termWord.EndsWith(" " & wordToSearchOriginal) OrElse termWord.Contains(" " & wordToSearchOriginal & " ") Then

                        wordFoundType = WordFound.wordFoundType.containsOriginalByWord
                    End If
                End If
            End If
#End Region

            ' Only rows with no hit yet are retried with spaces and hyphens removed from both
            ' sides. A row "abi-tur" then matches the term "abi tur" as startsWithOriginal.
            If wordFoundType = WordFound.wordFoundType.none Then

                Dim termWordWithoutSpace = Replace(termWord, " ", "").Replace("-", "")

                If termWordWithoutSpace = wordToSearchOriginalWithoutSpace OrElse termWordWithoutSpace = "*" & wordToSearchOriginalWithoutSpace Then
                    wordFoundType = WordFound.wordFoundType.startsWithOriginal
                End If

                If Not wordFoundType = WordFound.wordFoundType.startsWithOriginal Then

                    If termWordWithoutSpace.StartsWith(wordToSearchOriginalWithoutSpace & "(") OrElse termWordWithoutSpace.StartsWith("*" & wordToSearchOriginalWithoutSpace & "(") Then

                        wordFoundType = WordFound.wordFoundType.startsWithOriginal
                    End If

                    If Not dictType.Equals("de") Then
                        ' This test compares the stripped term against the unstripped row text. It
                        ' finds rows where the term's parts are written together, such as the term
                        ' "haus-tür" against the row "die haustür".
                        If termWord.StartsWith("*" & wordToSearchOriginalWithoutSpace & " ") OrElse termWord.EndsWith(" " & wordToSearchOriginalWithoutSpace) OrElse termWord.Contains(" " & wordToSearchOriginalWithoutSpace & " ") Then

                            wordFoundType = WordFound.wordFoundType.containsOriginalByWord

                        End If
                    End If

                End If
            End If

            ' Hits get their fields filled as in getGermanToThai. The returned text is "g" for
            ' reverse lookups and "t" otherwise.
            If Not wordFoundType = WordFound.wordFoundType.none Then

                Dim germanTranslation As String = ""
                Dim comments As String = ""
                Dim iGermanLink As String = ""
                Dim iThaiLink As String = ""
                Dim iGermanLinkDisplayName As String = ""
                Dim pos As Integer = -1

                If reverseContextLookup Then
                    If r.Item("g") IsNot System.DBNull.Value Then
                        germanTranslation = r.Item("g").ToString()
                    End If


                Else
                    If r.Item("t") IsNot System.DBNull.Value Then
                        germanTranslation = r.Item("t").ToString()
                    End If


                End If

                If r.Item("c") IsNot System.DBNull.Value Then
                    comments = r.Item("c").ToString()
                End If
                If comments = word.Comments Then
                    comments = ""
                End If

                If r.Item("gl") IsNot System.DBNull.Value Then
                    iGermanLink = r.Item("gl").ToString()
                    iThaiLink = r.Item("tl").ToString()
                    iGermanLinkDisplayName = r.Item("gld").ToString()
                End If

                If r.Item("s") IsNot System.DBNull.Value Then
                    pos = CInt(r.Item("s"))
                Else
                    pos = -1
                End If

                Dim linkedVal As String = ""
                ' linkedVal follows getGermanToThai: "t" for reverse lookups and column 3
                ' otherwise, set only with onlyWord.
                If onlyWord Then
                    If reverseContextLookup Then
                        linkedVal = r.Item("t").ToString()
                    Else
                        linkedVal = r.Item(3).ToString()
                    End If


                End If

                Dim myWord As Word = Nothing
                If reverseContextLookup Then
                    myWord = New WordFound(Word.LANGUAGE.TH, germanTranslation, comments, dictType, linkedVal, iGermanLink, iThaiLink, iGermanLinkDisplayName, Word.SOURCE_TYPES.JaltaDex, wordFoundType, pos)
                Else
                    myWord = New WordFound(Word.LANGUAGE.DE, germanTranslation, comments, dictType, linkedVal, iGermanLink, iThaiLink, iGermanLinkDisplayName, Word.SOURCE_TYPES.JaltaDex, wordFoundType, pos)
                End If


                ' Each row adds at most one hit, in table order.
                tempResults.Add(myWord)
            End If

        Next

        ' No hits give an empty array.
        ReDim Preserve resultList(tempResults.Count - 1)

        Dim i = 0

        For Each x As WordFound In tempResults
            resultList(i) = x
            i = i + 1
        Next

        Return resultList
    End Function


    ''' <summary>
    ''' Removes every space and hyphen, so "Abi-tur ab" becomes "Abiturab". getGermanToThai applies
    ''' it to the term so the term matches the stripped copies.
    ''' </summary>
    Public Shared Function replaceIgnoredChars(ByVal s As String) As String
        Return s.Replace(" ", "").Replace("-", "")
    End Function

    ''' <summary>
    ''' Collects rows whose Thai text "t" contains any of thaiStrings as a whole space-separated
    ''' word: equal, at the start before a space, at the end after a space, or between spaces. For
    ''' "ab", the texts "ab cd" and "x ab" match, but "abc" does not. Each row is added once, in the
    ''' order first found.
    ''' </summary>
    Private Shared Function SelectTableRows(ByVal t As DataTable, ByVal thaiStrings As ArrayList, ByVal ignoreStrings As Boolean) As ArrayList
        Dim resultsArray As ArrayList = New ArrayList

        Dim r As dsGermanThai.aRow
        Dim idx As Integer
        Dim s As String
        Dim match As Boolean

        Dim s1 As String
        For Each s1 In thaiStrings

            idx = s1.Length
            For Each r In t.Rows
                match = False
                ' A row that throws, such as one whose typed "t" property meets DBNull, counts as
                ' no match, and the scan goes on.
                Try
                    ' Rows shorter than the string are skipped. The start and end tests run only
                    ' when the text is at least one character longer, so Substring stays within
                    ' the text.
                    If (r.t.Length >= idx) Then

                        s = r.t

                        If s1.Equals(s) Then
                            match = True
                        ElseIf (s.Length >= idx + 1) Then
                            If (s.Substring(0, idx + 1).Equals(s1 & " ") OrElse s.Substring(s.Length - (idx + 1), idx + 1).Equals(" " & s1)) Then
                                match = True
                            ElseIf s.Contains(" " & s1 & " ") Then
                                match = True
                            End If
                        End If
                    End If
                    If match Then
                        If Not resultsArray.Contains(r) Then
                            resultsArray.Add(r)
                        End If
                    End If
                Catch ex As Exception
                End Try
            Next
        Next
        Return resultsArray
    End Function


    ''' <summary>
    ''' Collects the Thai texts "t" of rows whose German "g" equals the search term or starts with
    ''' it plus " (", ignoring case. A row whose Thai text starts with "siehe " redirects the
    ''' search. The scan restarts from the top of the table with the text after that prefix, keeping
    ''' the texts already collected.
    ''' </summary>
    Private Shared Function getSearchResultsGermanThai(ByVal germanSearchText As String) As ArrayList
        Dim resultsArray As ArrayList = New ArrayList
        Dim t As DataTable
        Dim r As dsGermanThai.aRow

        t = ds.Tables(Rtf.GeneratorCustom.getTableName)

        Dim idxEnd As Integer
        Dim s As String

        Dim match As Boolean
        ' A term starting with "*" compares against row text with its spaces removed.
        Dim starWildcard = germanSearchText.StartsWith("*")
        Dim ignoreSpaces = False

        ' Both sides are uppercased, so "haus" matches "Haus (das)" through "HAUS (".
        germanSearchText = germanSearchText.ToUpper
        If starWildcard Or ignoreSpaces Then
            germanSearchText.Replace(" ", "")
        End If

        Dim searchAgain As Boolean = True
        While searchAgain

            idxEnd = germanSearchText.Length
            searchAgain = False

            For Each r In t.Rows

                match = False

                Try
                    If (r.g.Length >= idxEnd) Then

                        If starWildcard Or ignoreSpaces Then
                            s = r.g.Replace(" ", "").ToUpper
                        Else
                            s = r.g.ToUpper
                        End If

                        If (germanSearchText.Equals(s)) Then
                            match = True
                        ElseIf s.Length >= idxEnd + 2 Then
                            If (s.StartsWith(germanSearchText & " (")) Then
                                match = True
                            End If
                        End If
                    End If
                    If match Then
                        Dim thaiText As String = r.t
                        If r.t.StartsWith("siehe ") Then
                            ' "siehe heim" makes "HEIM" the new term. The GoTo leaves the row loop
                            ' at once, and the While scans again because searchAgain is True.
                            germanSearchText = r.t.Substring("siehe ".Length, r.t.Length - "siehe ".Length).ToUpper
                            searchAgain = True
                            GoTo nextSearch
                        End If
                        ' Each text is collected once, across restarts too.
                        If Not resultsArray.Contains(thaiText) Then
                            resultsArray.Add(thaiText)
                        End If
                    End If

                Catch ex As Exception
                End Try
            Next

nextSearch:
        End While


        Return resultsArray
    End Function

    ''' <summary>
    ''' Spaces are removed from the search. Thai texts are gathered from the table and from the
    ''' user's TalleVo words, then table rows and user words containing those texts as whole words
    ''' are returned, skipping terms that start with "*".
    ''' </summary>
    Public Shared Function getSearchResultsGermanThaiGerman(ByVal germanSearchString As String, ByRef _myTalleVo As Rtf.MyTalleVo) As ArrayList
        Dim resultsArray As New ArrayList
        Dim thaiTexts As ArrayList
        Dim matchingRows As New ArrayList
        Dim r As DataRow
        Dim w As Word
        Dim t As DataTable
        Dim s As String

        ' remove space between sentences                       

        germanSearchString = germanSearchString.Replace(" ", "")

        ' First source of Thai texts: the table, searched with the spaceless term.
        thaiTexts = getSearchResultsGermanThai(germanSearchString)

        ' Second source: list words of that source type whose text equals the term, or starts with
        ' it plus " (", ignoring case. Only the first translation's text is added, and only once.
        For Each w In _myTalleVo.WordList

            If (w.SourceType = Word.SOURCE_TYPES.TalleVo) Then
                If Not w.TextOnly Is Nothing Then
                    If (w.TextOnly.ToUpper.Equals(germanSearchString.ToUpper) Or
                    w.TextOnly.ToUpper.StartsWith(germanSearchString.ToUpper & " (")) Then

                        Dim translatedWord As Word = _myTalleVo.getTranslation(w)

                        If translatedWord.TranslationsCount <> 0 Then
                            If Not translatedWord.getTranslation(0) Is Nothing Then
                                If Not thaiTexts.Contains(translatedWord.getTranslation(0).TextOnly) Then
                                    thaiTexts.Add(translatedWord.getTranslation(0).TextOnly)
                                End If
                            End If

                        End If
                    End If
                End If
            End If
        Next

        t = ds.Tables(Rtf.GeneratorCustom.getTableName)

        ' With no Thai texts, no table rows are selected and the last loop adds nothing, so the
        ' result is empty.
        If thaiTexts.Count > 0 Then

            matchingRows = SelectTableRows(t, thaiTexts, False)

            For Each r In matchingRows
                Dim c As String = ""
                Dim y As String = ""
                Dim germanText As String = ""
                Dim pos As String = "-1"

                If r.Item("g") IsNot System.DBNull.Value Then
                    germanText = r.Item("g").ToString()
                End If
                If r.Item("c") IsNot System.DBNull.Value Then
                    c = CStr(r.Item("c"))
                End If
                If r.Item("y") IsNot System.DBNull.Value Then
                    y = CStr(r.Item("y"))
                End If

                If r.Item("s") IsNot System.DBNull.Value Then
                    pos = CStr(r.Item("s"))
                End If

                ' Starred German entries are left out. pos is read as text and converted back with
                ' CInt, staying "-1" when "s" is empty.
                If Not germanText.StartsWith("*") Then

                    ' Each row becomes a Word marked Thai with text, comment, type and position.
                    ' The link fields stay empty.
                    w = New Word(Word.LANGUAGE.TH, germanText, c, y, "", "", "", "", Word.SOURCE_TYPES.JaltaDex, CInt(pos))
                    If Not resultsArray.Contains(w) Then
                        resultsArray.Add(w)
                    End If

                End If
            Next
        End If

        ' Last, every list word whose first translation contains one of the Thai texts as a whole
        ' space-separated word is added. Starred words and duplicates under Word's Equals are
        ' skipped. IndexOf is a quick pre-check, and the four tests decide.
        For Each s In thaiTexts

            For Each w In _myTalleVo.WordList
                If (Not w.TextOnly Is Nothing) AndAlso Not w.TextOnly.StartsWith("*") Then

                    Dim translatedWord As Word = _myTalleVo.getTranslation(w)
                    If translatedWord.TranslationsCount <> 0 Then
                        If Not translatedWord.getTranslation(0) Is Nothing Then
                            Dim translationText As String = translatedWord.getTranslation(0).TextOnly
                            If translationText.IndexOf(s) > -1 Then
                                If translationText.StartsWith(s & " ") Or translationText.EndsWith(" " & s) Or translationText.Contains(" " & s & " ") Or translationText.Equals(s) Then
                                    If Not resultsArray.Contains(w) Then
                                        resultsArray.Add(w)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        Next

        Return resultsArray
    End Function

    ''' <summary>
    ''' Counts rows once and caches the number. Since zero marks "not counted", an empty table is
    ''' counted again on every call. An exception while reading the table leaves the count at 0.
    ''' </summary>
    Public Shared Function getWordsCount(ByVal dict As String) As Integer
        If wordsCount = 0 Then
            checkStartupDone(dict)

            If useDataSetBin Then
                Try
                    wordsCount = ds.Tables(Rtf.GeneratorCustom.getTableName).Rows.Count
                Catch
                End Try
            Else

                Dim db As OleDbConnection = New OleDbConnection()
                db.ConnectionString = Rtf.GeneratorCustom.getTranslationDBConnectionString()
                db.Open()
                wordsCount = CInt(New OleDbCommand("select count(*) from tblQryGermanThai", db).ExecuteScalar())
                endIdx = wordsCount - 1
                db.Close()
                db = Nothing
            End If
        End If
        Return wordsCount
    End Function

    ''' <summary>
    ''' Clears the loaded DataSet and the count, so the next lookup loads again through
    ''' checkStartupDone, possibly with a different dict. useDataSetBin, the stripped copies and the
    ''' index fields keep their values.
    ''' </summary>
    Public Shared Sub unload()
        startupDone = False
        wordsCount = 0

        ds = Nothing


    End Sub

End Class
