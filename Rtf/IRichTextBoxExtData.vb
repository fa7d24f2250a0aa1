' WordTextString holds a string along with a lowercased copy in which a fixed set of characters is
' replaced by plain letters. That copy drives hashing, equality and prefix tests, so values that
' differ only in case or in those characters count as equal. Setting Value recomputes the copy,
' and the string constructor goes through the same setter. StartsWith either runs a plain prefix
' test on the copy or uses a regular expression from getIgnoreStringRegex that allows spaces
' between characters. IRichTextBoxExtData declares the members a rich text box data holder exposes
' for its word list, selection, data set and reprinting.
Imports System.Text.RegularExpressions


#Region "WortTextString"
<Serializable()> _
Public Class WordTextString

    ''' <summary>
    ''' Both fields start as empty strings, and the Value setter assigns them together. Because
    ''' getToCompare returns "" for Nothing, sToCompare stays non-null even when s is set to
    ''' Nothing.
    ''' </summary>
    Private s As String = New String("".ToCharArray())
    Private sToCompare As String = New String("".ToCharArray())


    Public Sub New()

    End Sub
    Public Sub New(ByVal s As String)

        Me.Value = s

    End Sub

    Public Property Value() As String
        Get
            Return s
        End Get
        Set(ByVal value As String)
            Me.s = value
            Me.sToCompare = getToCompare(Me.s)
        End Set
    End Property

    Public ReadOnly Property ValueToCompare() As String
        Get
            Return sToCompare

        End Get
    End Property

    ''' <summary>
    ''' Hashing the folded copy keeps GetHashCode consistent with Equals, so "Abc" and "abc" give
    ''' the same hash when used as keys.
    ''' </summary>
    Public Overrides Function GetHashCode() As Integer

        Return sToCompare.GetHashCode
    End Function

    ''' <summary>
    ''' The other object is folded through its ToString. A WordTextString is therefore compared by
    ''' its original text, and a plain string can be compared directly. Any exception yields False.
    ''' </summary>
    Public Overrides Function Equals(ByVal o As Object) As Boolean
        Try
            Return String.Equals(sToCompare, getToCompare(o))
        Catch e As System.Exception

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unlike the instance Equals, this only lowercases and does no character replacement. A
    ''' Nothing argument throws inside ToString, and that exception becomes False.
    ''' </summary>
    Public Shared Overloads Function Equals(ByVal o1 As Object, ByVal o2 As Object) As Boolean
        Try
            Return String.Equals(o1.ToString.ToLower, o2.ToString.ToLower)
        Catch e As System.Exception

            Return False
        End Try
    End Function

    Public Overrides Function ToString() As String

        Return Me.s

    End Function


    ''' <summary>
    ''' When ignoreSpace is False, str is tested unchanged against the folded copy, so it only
    ''' matches if the caller passes it already lowercased and folded. When ignoreSpace is True, a
    ''' supplied regex is reused, so the caller can build it once and test many words with it.
    ''' </summary>
    Public Function StartsWith(ByVal str As String, ByVal ignoreSpace As Boolean, Optional ByVal regex As Regex = Nothing) As Boolean
        If Not ignoreSpace Then
            If Not Me.sToCompare.StartsWith(str) Then
                Return False
            Else
                Return True
            End If
        Else
            If regex Is Nothing Then
                regex = getIgnoreStringRegex(str)
            End If

            If regex.IsMatch(sToCompare) Then Return True
        End If
        Return False
    End Function


    ''' <summary>
    ''' For example, "a b" loses its spaces to become "ab", giving the pattern ^a( )*b( )*. That
    ''' matches "a  bcd" and "AB" but not "xab". Regex.Escape keeps characters such as "." literal.
    ''' </summary>
    Public Shared Function getIgnoreStringRegex(ByVal str As String) As Regex
        str = str.Replace(" ", "")

        Dim pattern As String = "^"
        For Each c As Char In str.ToCharArray
            pattern &= Regex.Escape(CStr(c)) & "( )*"
        Next
        pattern &= ""
        Return New Regex(pattern, System.Text.RegularExpressions.RegexOptions.IgnoreCase)

    End Function

    ''' <summary>
    ''' Returns "" when o or its ToString is Nothing; otherwise it lowercases the text and then
    ''' replaces each listed character with a plain letter.
    ''' </summary>
    Private Function getToCompare(ByVal o As Object) As String
        If o IsNot Nothing AndAlso o.ToString IsNot Nothing Then
            Dim result As String = o.ToString.ToLower()
            ' BitConverter.GetBytes on an Integer gives four little-endian bytes. Decoding them as
            ' UTF-16 yields the character with that code followed by a zero character, and
            ' Substring(0, 1) below keeps only the first.
            Dim cUpperU_Putz As String = New String(System.Text.Encoding.Unicode.GetChars(BitConverter.GetBytes(&HDC)))
            Dim cu_putz As String = New String(System.Text.Encoding.Unicode.GetChars(BitConverter.GetBytes(&HFC)))
            Dim ca_gui As String = New String(System.Text.Encoding.Unicode.GetChars(BitConverter.GetBytes(&HE0)))
            Dim ca_circulaire As String = New String(System.Text.Encoding.Unicode.GetChars(BitConverter.GetBytes(&HE2)))
            Dim cUpperA_Putz As String = New String(System.Text.Encoding.Unicode.GetChars(BitConverter.GetBytes(&HC4)))
            Dim ca_putz As String = New String(System.Text.Encoding.Unicode.GetChars(BitConverter.GetBytes(&HE4)))
            Dim cUpperO_Putz As String = New String(System.Text.Encoding.Unicode.GetChars(BitConverter.GetBytes(&HD6)))
            Dim co_putz As String = New String(System.Text.Encoding.Unicode.GetChars(BitConverter.GetBytes(&HF6)))
            Dim ce_gui As String = New String(System.Text.Encoding.Unicode.GetChars(BitConverter.GetBytes(&HE8)))
            Dim ce_aigue As String = New String(System.Text.Encoding.Unicode.GetChars(BitConverter.GetBytes(&HE9)))
            Dim ce_circulaire As String = New String(System.Text.Encoding.Unicode.GetChars(BitConverter.GetBytes(&HEA)))
            result = result.Replace(cUpperU_Putz.Substring(0, 1), "U")
            result = result.Replace(cu_putz.Substring(0, 1), "u")
            result = result.Replace(ca_gui.Substring(0, 1), "a")
            result = result.Replace(ca_circulaire.Substring(0, 1), "a")
            result = result.Replace(cUpperA_Putz.Substring(0, 1), "A")
            result = result.Replace(ca_putz.Substring(0, 1), "a")
            result = result.Replace(cUpperO_Putz.Substring(0, 1), "O")
            result = result.Replace(co_putz.Substring(0, 1), "o")
            result = result.Replace(ce_gui.Substring(0, 1), "e")
            result = result.Replace(ce_aigue.Substring(0, 1), "e")
            result = result.Replace(ce_circulaire.Substring(0, 1), "e")

            Return result
        Else
            Return ""
        End If


    End Function


End Class


#End Region

''' <summary>
''' Implementers keep a words ArrayList together with a RichTextBoxMSExt. Members with an optional
''' reprint flag, such as clear and addWord, let callers control whether the text is rebuilt
''' immediately.
''' </summary>
Public Interface IRichTextBoxExtData

    Property RTBMSExt() As RichTextBoxMSExt
    Property Language() As Word.LANGUAGE
    Property showOnlyID As Boolean
    Property showTranslations As Boolean

    Property words As ArrayList
    ReadOnly Property allWordsTranslated As Boolean

    Sub clear(Optional ByVal reprint As Boolean = True)

    Function getFirstWordIdx(ByRef txt As String, Optional ByVal ignoreSpace As Boolean = False) As Integer

    Sub setDataReader(ByVal command As OleDb.OleDbCommand)
    Function getPercentageDone() As Integer
    Sub selectText(ByVal FoundAt As Integer, ByVal FoundAtLen As Integer)
    Function getSelectedWord() As Word

    Function singleTranslationIsSelected() As Boolean
    Function mainIsSelected() As Boolean
    Function getRowIndex() As Integer

    Sub calculateWordIndex()
    Function selectCurrentRow(ByVal selectTextToScroll As Boolean, Optional ByVal selectWithTranslated As Boolean = False) As Boolean
    Sub addWord(ByRef w As Word, Optional ByVal reprint As Boolean = True, Optional ByVal selectWordOrFirstTranslation As Boolean = False)
    Sub reprintText()
    Function getWords(Optional ByVal cloneEmpty As Boolean = False) As Word()


    Property Rtf() As String

    Sub clearDataSet()
    Sub setDataSet(ByVal ds As DataSet, ByVal onlySaveDataSet As Boolean)
    Function getWord(ByVal wordIdx As Integer) As Word
    Function insertWord(ByVal w As Word, ByVal checkForExistingWord As Boolean, ByRef isAlreadyInList As Boolean) As Integer
    Sub insertWordAt(ByVal w As Word, ByVal rowIdx As Integer, ByVal recalc As Boolean)

End Interface
