' Runs dictionary searches through Connection.getSearchResultsGermanThaiGerman and reports them
' through the SearchResult event. AddSearch runs them on the caller's thread; AddSearchAsync runs
' them on a thread-pool thread via delegate BeginInvoke. Pending terms pile up on a stack. When a
' background search can start, only the most recently pushed term runs and the older ones are
' discarded, so rapid input yields one search for the latest term. A lock on the stack plus the
' searchIsRunning flag keep background searches to one at a time, and each completion starts the
' next pending one. Shared helpers highlight matches in text and collect words from a sorted word
' list by prefix.
Imports System.Text.RegularExpressions
Imports TortaBex
Imports Utilities
Imports Rtf


Public Class SearchEngine
    Implements IDisposable

    Private Delegate Function SearchDelegate(searchTerm As String) As ArrayList
    Public Delegate Sub SearchResultDelegate(searchTerm As String, searchResult As ArrayList)
    Public Event SearchResult As SearchResultDelegate
    ''' <summary>
    ''' Markers set by searchHighlight right before its replacements and read by MatchHandler. They
    ''' are shared across all instances and calls.
    ''' </summary>
    Private Shared _highlightStart, _highlightEnd As String
    Dim _searchIgnoreString As String = ""

    ''' <summary>
    ''' Wraps each regex match in the current markers. For example, with "&lt;b&gt;" and
    ''' "&lt;/b&gt;", a match "Haus" becomes "&lt;b&gt;Haus&lt;/b&gt;".
    ''' </summary>
    Private Shared myMatchHandler As New MatchEvaluator(AddressOf MatchHandler)
    Private Shared Function MatchHandler(ByVal m As Match) As String
        Return _highlightStart + m.Value + _highlightEnd
    End Function

    Private _rtfEditorDataProvider As IWordList
    Private _rtfEditorResult As IWordList
    Private _myTalleVo As MyTalleVo


    Public Sub New(rtfEditorDataProvider As IWordList, rtfEditorResult As IWordList, ByRef mTalleVo As MyTalleVo)
        _rtfEditorDataProvider = rtfEditorDataProvider
        _rtfEditorResult = rtfEditorResult
        _searchIgnoreString = ""
        _myTalleVo = mTalleVo
    End Sub


    ''' <summary>
    ''' Pushes and checks under the same lock. SyncLock is reentrant for one thread, so the nested
    ''' lock in CheckPendingSearchesAsync does not block here.
    ''' </summary>
    Public Sub AddSearchAsync(searchString As String)
        SyncLock searchStrings
            searchStrings.Push(searchString)
            CheckPendingSearchesAsync()
        End SyncLock

    End Sub

    ''' <summary>
    ''' Runs the search on the caller's thread with no lock and raises SearchResult before
    ''' returning.
    ''' </summary>
    Public Sub AddSearch(searchString As String)
        searchStrings.Push(searchString)
        CheckPendingSearches()

    End Sub

    ''' <summary>
    ''' Runs on the thread-pool thread that executed Search, so SearchResult handlers must marshal
    ''' to the UI thread themselves. EndInvoke rethrows any exception from Search here; a failed
    ''' search reports no result.
    ''' </summary>
    Private Sub SearchCallback([async] As IAsyncResult)
        Try
            Dim result As ArrayList = runningSearch.EndInvoke([async])

            Dim searchT As String = _currentSearchTerm
            If searchT.StartsWith("*") Then
                searchT = searchT.Substring(1, searchT.Length - 1)
            End If
            ' Reports the term as Search stored it, including any leading "*".
            RaiseEvent SearchResult(_currentSearchTerm, result)
        Catch ex As NotConnectedException
        End Try

        ' Must be cleared before the check below; otherwise CheckPendingSearchesAsync would see a
        ' search still running and start nothing.
        searchIsRunning = False

        ' After Dispose the cleared fields are not used again.
        If Not Me.disposedValue Then CheckPendingSearchesAsync()
    End Sub

    ''' <summary>
    ''' At most one background search runs at a time. When nothing is pending, the result list is
    ''' refreshed instead. The caller's thread and the callback's thread take turns here.
    ''' </summary>
    Private Sub CheckPendingSearchesAsync()
        SyncLock searchStrings
            If Not searchIsRunning Then
                If searchStrings.Count > 0 Then
                    searchIsRunning = True
                    runningSearch = New SearchDelegate(AddressOf Search)
                    Dim cb As AsyncCallback = New AsyncCallback(AddressOf SearchCallback)
                    ' Pop takes the newest term, then Clear discards all older ones. Example:
                    ' pushing "H", "Ha" and "Hau" while a search runs leaves "Hau" as the only
                    ' next search.
                    runningSearch.BeginInvoke(searchStrings.Pop(), cb, Nothing)
                    searchStrings.Clear()
                Else
                    ' Reached when no search runs and nothing is pending, including after the last
                    ' background search completes. It then runs on the callback's thread.
                    _rtfEditorResult.Refresh()
                End If
            End If
        End SyncLock

    End Sub

    ''' <summary>
    ''' Pops only the newest term. Older entries stay on the stack, which keeps SearchIsFinished
    ''' False; the async path would clear them instead.
    ''' </summary>
    Private Sub CheckPendingSearches()

        If searchStrings.Count > 0 Then
            Dim result As ArrayList = Search(searchStrings.Pop())

            Dim searchT As String = _currentSearchTerm
            If searchT.StartsWith("*") Then
                searchT = searchT.Substring(1, searchT.Length - 1)
            End If
            RaiseEvent SearchResult(_currentSearchTerm, result)
        Else
            _rtfEditorResult.Refresh()
        End If

    End Sub

    Dim _currentSearchTerm As String
    ''' <summary>
    ''' Stores the term for the result event, then blocks on Connection. Throws
    ''' NotConnectedException when not connected or when the lookup fails.
    ''' </summary>
    Public Function Search(searchTerm As String) As ArrayList
        _currentSearchTerm = searchTerm
        Return Connection.getSearchResultsGermanThaiGerman(searchTerm, _myTalleVo)
    End Function

    Dim searchStrings As New Stack
    Dim searchIsRunning As Boolean = False
    Dim runningSearch As SearchDelegate

    ''' <summary>
    ''' On the async path the stack empties as soon as a search starts, not when it ends, because
    ''' Clear follows BeginInvoke.
    ''' </summary>
    Public ReadOnly Property SearchIsFinished() As Boolean
        Get
            Return searchStrings.Count = 0
        End Get
    End Property

    ' IDisposable
    Private disposedValue As Boolean = False        ' Dient zur Erkennung redundanter Aufrufe

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Only references are dropped. A search already in flight still completes and raises its
        ' event, but SearchCallback then starts no further search.
        If Not Me.disposedValue Then
            If disposing Then
                _rtfEditorDataProvider = Nothing
                _rtfEditorResult = Nothing
                _myTalleVo = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ändern Sie diesen Code nicht. Fügen Sie Bereinigungscode in Dispose(ByVal disposing As Boolean) weiter oben ein.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region


    ''' <summary>
    ''' Highlights each case-insensitive occurrence of every nonempty term, one term after another,
    ''' so later terms can also match inside markers that earlier terms inserted. With an
    ''' ignoreString, its occurrences are removed from the term, and the pattern allows runs of its
    ''' characters around each character. For example, "ab" with "-" becomes "[-]*a[-]*b[-]*" and
    ''' matches "a--b".
    ''' </summary>
    Public Shared Function searchHighlight(highlightTerms() As String, text As String, ByVal ignoreString As String, ByVal highlightStart As String, ByVal highlightEnd As String) As String
        _highlightStart = highlightStart
        _highlightEnd = highlightEnd

        For Each term As String In highlightTerms
            If (term <> "") Then
                If (ignoreString <> Nothing AndAlso Not ignoreString.Equals("")) Then
                    term = term.Replace(ignoreString, "")
                    term = Regex.Escape(term)
                    Dim charArray() As Char = term.ToCharArray()
                    term = ""
                    Dim c As Char
                    For Each c In charArray
                        term = term + c
                        ' No class is inserted directly after a backslash, so an escape pair
                        ' produced by Regex.Escape, such as "\.", stays intact.
                        If Not c.ToString().Equals("\") Then
                            term = term + "[" + ignoreString + "]*"
                        End If
                    Next
                    term = "[" + ignoreString + "]*" + term
                Else
                    term = Regex.Escape(term)
                End If
                Dim pattern As Regex = New Regex(term, RegexOptions.IgnoreCase)
                text = pattern.Replace(text, myMatchHandler)
            End If
        Next
        Return text
    End Function

    ''' <summary>
    ''' Collects words from the sorted list that start with startString, beginning at the index from
    ''' getFirstWordIdx. Collection stops at the first word whose ValueToCompare no longer starts
    ''' with the prefix. With ignoreSpace, matching uses WordTextString.StartsWith with the
    ''' ignore-string regex; otherwise it is a case-insensitive StartsWith on TextOnly. A null or
    ''' empty startString, or a firstIdx of -1, gives an empty list.
    ''' </summary>
    Public Shared Function getWords(ByVal wordList As IWordList, ByVal startString As String, ByVal ignoreSpace As Boolean) As List(Of TortaBex.Word)
        Dim words As New List(Of TortaBex.Word)
        If ((Not startString Is Nothing) AndAlso (Not String.IsNullOrEmpty(startString))) Then
            ' The prefix length is 2 when startString begins with "*" and has more characters,
            ' else 1. The prefix is then cut from the start of ValueToCompare.
            Dim searchStringLength As Integer = 1
            Dim startsWithWildcard As Boolean = startString.StartsWith("*")
            If startsWithWildcard And startString.Length > 1 Then
                searchStringLength = 2
            End If
            Dim wts As Utilities.WordTextString = New Utilities.WordTextString(startString)

            Dim compareValue As String = wts.ValueToCompare
            Dim prefix As String = compareValue.Substring(0, searchStringLength)

            Dim firstIdx As Integer = wordList.Data.getFirstWordIdx(compareValue, ignoreSpace)
            Dim i As Integer
            Dim current As TortaBex.Word
            Dim sorted As List(Of TortaBex.Word) = wordList.Data.WordListSorted
            Dim ignoreStringRegex As Regex = Rtf.WordTextString.getIgnoreStringRegex(compareValue)
            If firstIdx > -1 Then
                For i = firstIdx To sorted.Count - 1
                    current = sorted.Item(i)
                    wts = New Utilities.WordTextString(current.TextOnly)
                    If ignoreSpace Then

                        If (wts.StartsWith(compareValue, ignoreSpace, ignoreStringRegex)) Then
                            words.Add(current)
                        End If
                    Else
                        If (current.TextOnly.ToUpper.StartsWith(startString.ToUpper)) Then
                            words.Add(current)
                            ' A bare "*" stops after its first match.
                            If startsWithWildcard And searchStringLength = 1 Then
                                Exit For
                            End If
                        End If
                    End If
                    ' Relies on the order of WordListSorted: once the prefix stops matching, the
                    ' scan ends. This check also runs after a word has been added.
                    If Not wts.ValueToCompare.StartsWith(prefix, StringComparison.Ordinal) Then
                        Exit For
                    End If
                Next
            End If
        End If


        Return words
    End Function

End Class
