Imports System.Collections.Concurrent
Imports System.Threading

''' <summary>
''' Connection and SearchEngine on the shipped data files (copied beside the tests), as the
''' dictionary uses them: translating several words at once, the word lookup and the searches it runs
''' in the background while the user types.
''' </summary>
Public Class ConnectorTests
    Inherits TempFolderTest

    Private Shared Sub Connect(dict As String)
        Connection.reset()
        Connection.isConnected = True
        Connection.getWordsCount(dict, New Rtf.GeneratorCustom(DataDir))
    End Sub

    Private Shared Function German(text As String) As Word
        Return New Word(Word.LANGUAGE.DE, text, "", "de", "", "", "", "", Word.SOURCE_TYPES.DirectoryServer)
    End Function

    <Fact>
    Public Sub WordLookupAlsoGivesTheTermsThatHoldTheWord()
        Connect("de-th")
        Dim found As Word() = Connection.getGermanToThai_OnlyWord_notUsed("de-th", German("morgen"))
        Assert.Equal({"พรุ่งนี้", "สวัสดี ตอนเช้า"}, Texts(found))
        Assert.Equal("Guten Morgen", found(1).linkedVal)
    End Sub

    <Fact>
    Public Sub FailedTranslationOfSeveralWordsKeepsEachWordsSetting()
        Connect("de-th")
        Connection.isConnected = False
        Dim hund As Word = German("Hund")
        hund.addTranslation(New Word(Word.LANGUAGE.TH, "หมา", "", "th", "", "", "", "", Word.SOURCE_TYPES.DirectoryServer))
        hund.ShowTextWithTranslation = True

        Assert.Throws(Of NotConnectedException)(Function() Connection.getGermanToThai("de-th", {hund}))
        Assert.True(hund.ShowTextWithTranslation)
    End Sub

    <Fact>
    Public Sub WildcardWordsEndBeforeAShortWord()
        Dim list As New WordList()
        list.InitData()
        For Each text As String In {"*ab", "*abc", "ก"}
            list.Data.insertWord(New Word(Word.LANGUAGE.DE, text, "", "de", "", "", "", "", Word.SOURCE_TYPES.Undefined), False, False)
        Next
        list.Data.RecalcWordFirstParts()
        Assert.Equal({"*ab", "*abc"}, SearchEngine.getWords(list, "*ab", False).Select(Function(w) w.TextOnly))
        Assert.Equal({"*ab", "*abc"}, SearchEngine.getWords(list, "*ab", True).Select(Function(w) w.TextOnly))
    End Sub

    ''' <summary>
    ''' The list that shows the search results; signals each Refresh, which the engine calls when
    ''' no term is left to search.
    ''' </summary>
    Private Class ResultList
        Inherits WordList
        Public ReadOnly Refreshed As New AutoResetEvent(False)
        Public Overrides Sub Refresh()
            Refreshed.Set()
        End Sub
    End Class

    ''' <summary>
    ''' A search engine on the shipped de-th data; the terms of its results go to results.
    ''' </summary>
    Private Function NewEngine(resultList As ResultList, results As BlockingCollection(Of String)) As SearchEngine
        Connect("de-th")
        Dim engine As New SearchEngine(New WordList(), resultList, EmptyMyTalleVo())
        AddHandler engine.SearchResult, Sub(term, found) results.Add(term)
        Return engine
    End Function

    <Fact>
    Public Sub FailedBackgroundSearchLetsTheNextOneRun()
        Dim resultList As New ResultList()
        Dim results As New BlockingCollection(Of String)
        Dim engine As SearchEngine = NewEngine(resultList, results)
        Connection.isConnected = False
        engine.AddSearchAsync("hallo")
        ' the failed search ends with nothing left to search
        Assert.True(resultList.Refreshed.WaitOne(5000))

        Connection.isConnected = True
        engine.AddSearchAsync("hund")
        Dim term As String = Nothing
        Assert.True(results.TryTake(term, 5000))
        Assert.Equal("hund", term)
        Assert.Empty(results)
    End Sub

    <Fact>
    Public Sub TermsTypedWhileSearchesEndAreSearchedUpToTheLast()
        Dim results As New BlockingCollection(Of String)
        Dim engine As SearchEngine = NewEngine(New ResultList(), results)
        ' terms come in while earlier searches end, for 3 s; the last one must still be searched
        Dim typing As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Dim i As Integer = 0
        Do While typing.ElapsedMilliseconds < 3000
            i += 1
            engine.AddSearchAsync("hund" & i)
            Thread.SpinWait(2000)
        Loop
        Dim term As String = Nothing
        Do
            Assert.True(results.TryTake(term, 5000), "no result for the last term")
        Loop Until term = "hund" & i
    End Sub

End Class
