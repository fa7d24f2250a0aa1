' Forwards dictionary lookups, searches and word counts to the static DictionaryServer.Translater,
' gated by a shared connected flag. Before each lookup, the shared start and end indexes are
' copied onto Translater, and a word that is already translated yields Nothing instead of a
' lookup. Callers must set isConnected, and the index range if needed, before calling, or a
' NotConnectedException follows. Inside the lookups, any exception from the forwarded call is
' rethrown as NotConnectedException. The word count is fetched once and cached in shared state
' until reset clears it and unloads Translater.
Imports System.io
Imports TortaBex

Public Class Connection
    ''' <summary>
    ''' Cached result of Translater.getWordsCount. Zero means not fetched yet, so a real count of
    ''' zero is queried again on every call.
    ''' </summary>
    Private Shared wordsCount As Integer
    Private Shared connected As Boolean = False
    ''' <summary>
    ''' Shared index range, set through arrayStartIndex and arrayEndIndex and pushed to Translater
    ''' before each lookup.
    ''' </summary>
    Private Shared startIdx As Integer = 0
    Private Shared endIdx As Integer = 0


    Public Shared Property arrayStartIndex() As Integer
        Get
            Return startIdx
        End Get
        Set(ByVal value As Integer)
            startIdx = value
        End Set
    End Property
    Public Shared Property arrayEndIndex() As Integer
        Get
            Return endIdx
        End Get
        Set(ByVal value As Integer)
            endIdx = value
        End Set
    End Property

    ''' <summary>
    ''' Translates each word through the single-word overload. ret(idx) stays Nothing for words
    ''' already translated. Example: three words with the second already translated give three
    ''' entries, the middle one Nothing. When not connected, the first untranslated word throws, and
    ''' the exception leaves the loop after Finally restores that word's flag.
    ''' </summary>
    Public Shared Function getGermanToThai(ByVal dict As String, ByVal words() As Word) As Word()()
        ' One row per input word. An empty words array gives an empty result, because the upper
        ' bound is -1.
        Dim ret(words.Length - 1)() As Word
        Dim idx As Integer
        For idx = 0 To words.Length - 1
            Dim word As Word = words(idx)
            Dim showTextWithTranslation As Boolean = word.ShowTextWithTranslation
            ' Translation runs with ShowTextWithTranslation off. The word's own setting is put
            ' back afterwards, also when the translation fails.
            word.ShowTextWithTranslation = False
            Try
                If Not word.IsTranslated Then
                    DictionaryServer.Translater.arrayStartIndex = startIdx 'wrong if idx already greater than than startindex'
                    DictionaryServer.Translater.arrayEndIndex = endIdx
                    ret(idx) = getGermanToThai(dict, word)
                End If
            Finally
                word.ShowTextWithTranslation = showTextWithTranslation
            End Try
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Same flow as the single-word getGermanToThai, but passes True, True as the two trailing
    ''' arguments to Translater.getGermanToThai.
    ''' </summary>
    Public Shared Function getGermanToThai_OnlyWord_Wildcard_notUsed(ByVal dict As String, ByVal word As Word) As Word()
        Try
            If isConnected Then
                If Not word.IsTranslated Then

                    DictionaryServer.Translater.arrayStartIndex = startIdx 'wrong if idx already greater than than startindex'
                    DictionaryServer.Translater.arrayEndIndex = endIdx
                    Return DictionaryServer.Translater.getGermanToThai(dict, word, True, True)
                Else
                    Return Nothing
                End If
            Else
                ' This throw is caught by the Catch below and replaced, so callers see the message
                ' with a trailing period.
                Throw New NotConnectedException("missing connection")
            End If
        Catch ex As Exception
            Throw New NotConnectedException("missing connection.")
        End Try

    End Function

    ''' <summary>
    ''' Identical flow, passing True, False to Translater.getGermanToThai.
    ''' </summary>
    Public Shared Function getGermanToThai_OnlyWord_notUsed(ByVal dict As String, ByVal word As Word) As Word()
        Try
            If isConnected Then
                If Not word.IsTranslated Then

                    DictionaryServer.Translater.arrayStartIndex = startIdx 'wrong if idx already greater than than startindex'
                    DictionaryServer.Translater.arrayEndIndex = endIdx
                    Return DictionaryServer.Translater.getGermanToThai(dict, word, True, False)
                Else
                    Return Nothing
                End If
            Else
                Throw New NotConnectedException("missing connection.")
            End If
        Catch ex As Exception
            Throw New NotConnectedException("missing connection.")
        End Try

    End Function

    Public Shared Function getGermanToThai_OnlyWord_Online_Woerterbuch_notUsed(ByVal dict As DictionaryServer.Translater.dict_type, ByVal word As Word) As WordFound()
        Try
            If isConnected Then
                If Not word.IsTranslated Then

                    DictionaryServer.Translater.arrayStartIndex = startIdx 'wrong if idx already greater than than startindex'
                    DictionaryServer.Translater.arrayEndIndex = endIdx

                    Dim dc As String
                    ' Maps the enum to the dictionary code string: the ls member selects "de or
                    ' ls", and every other member selects "th-de".
                    If dict = DictionaryServer.Translater.dict_type.ls Then
                        dc = "de or ls"
                    Else
                        dc = "th-de"
                    End If
                    Return DictionaryServer.Translater.getGermanToThai_Online_Woerterbuch(dc, word, True, False)
                Else
                    Return Nothing
                End If
            Else
                Throw New NotConnectedException("missing connection.")
            End If
        Catch ex As Exception
            Throw New NotConnectedException("missing connection.")
        End Try

    End Function


    ''' <summary>
    ''' Single-word lookup used by the array overload, passing False, False to Translater. Returns
    ''' Nothing for an already translated word. Any failure, including the not-connected throw,
    ''' surfaces as NotConnectedException.
    ''' </summary>
    Public Shared Function getGermanToThai(ByVal dict As String, ByVal word As Word) As Word()
        Try
            If isConnected Then
                If Not word.IsTranslated Then

                    DictionaryServer.Translater.arrayStartIndex = startIdx 'wrong if idx already greater than than startindex'
                    DictionaryServer.Translater.arrayEndIndex = endIdx
                    Return DictionaryServer.Translater.getGermanToThai(dict, word, False, False)
                Else
                    Return Nothing
                End If
            Else
                Throw New NotConnectedException("missing connection.")
            End If
        Catch ex As Exception
            Throw New NotConnectedException("missing connection.")
        End Try

    End Function


    ''' <summary>
    ''' Hands the search string and the MyTalleVo reference straight to Translater. Unlike the
    ''' lookups, no index range is pushed. SearchEngine.Search calls this.
    ''' </summary>
    Public Shared Function getSearchResultsGermanThaiGerman(ByVal germanSearchString As String, ByRef _myTalleVo As Rtf.MyTalleVo) As ArrayList
        Try
            If isConnected Then
                Return DictionaryServer.Translater.getSearchResultsGermanThaiGerman(germanSearchString, _myTalleVo)
            Else
                Throw New NotConnectedException("missing connection.")
            End If
        Catch ex As Exception
            Throw New NotConnectedException("missing connection.")
        End Try

    End Function

    ''' <summary>
    ''' The count is requested for "de-th" whatever dict holds. This method shares the wordsCount
    ''' cache with getWordsCount, so whichever runs first fixes the value both return.
    ''' </summary>
    Public Shared Function getWordsCount_OnlyWord_notUsed(ByVal dict As String, ByVal g As Rtf.GeneratorCustom) As Integer
        If wordsCount = 0 Then
            If isConnected Then
                DictionaryServer.Translater.g = g
                wordsCount = DictionaryServer.Translater.getWordsCount("de-th")
            Else
                Throw New NotConnectedException("missing connection.")
            End If
        End If
        Return wordsCount
    End Function

    ''' <summary>
    ''' A nonzero cache is returned as is, so a later call with another dict still gets the first
    ''' dictionary's count until reset. Exceptions from Translater pass through unwrapped here.
    ''' </summary>
    Public Shared Function getWordsCount(ByVal dict As String, ByVal g As Rtf.GeneratorCustom) As Integer
        If wordsCount = 0 Then
            If isConnected Then
                DictionaryServer.Translater.g = g
                wordsCount = DictionaryServer.Translater.getWordsCount(dict)
            Else
                Throw New NotConnectedException("missing connection.")
            End If
        End If
        Return wordsCount
    End Function


    Public Shared Property isConnected() As Boolean
        Get
            Return connected
        End Get
        Set(ByVal Value As Boolean)
            connected = Value
        End Set
    End Property


    ''' <summary>
    ''' Unloads Translater and clears the cached count, so the next getWordsCount queries again.
    ''' isConnected and the index range are left unchanged.
    ''' </summary>
    Public Shared Sub reset()
        DictionaryServer.Translater.unload()
        wordsCount = 0
    End Sub


End Class

''' <summary>
''' Thrown by Connection when isConnected is False, and by the lookups in place of any inner
''' failure. SearchEngine.SearchCallback catches it, so that search raises no SearchResult.
''' </summary>
Public Class NotConnectedException
    Inherits System.ApplicationException
    Sub New(ByVal msg As String)
        MyBase.New(msg)
    End Sub
End Class
