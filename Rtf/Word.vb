' Models one dictionary word with its comment, type code, optional link to a referenced entry and
' optional child translations, and renders it as plain text, into rich text boxes, or as an RTF
' fragment. calculateString builds cached suffixes and lengths from the fields, and the
' constructor, setNewValues and some property setters call it again. The write methods emit the
' word into a box and overwrite textLen, and the textLen of each translation, with the character
' counts actually written. getRowIndex later walks those counts to map a character offset back to
' a translation. Option Compare Text makes every string =, < and > here case-insensitive, which
' affects Equals and CompareTo.
Option Compare Text

Imports System.Drawing
Imports System.Windows.Forms
Imports TortaBex.Word
Imports Serialization
Imports Utilities

<Serializable()> Public Class Word
    Implements IComparable
    ''' <summary>
    ''' Picks the branch in the late-bound writeText: SINGLELINE writes plain runs, and any other
    ''' value writes the richer multi-run layout.
    ''' </summary>
    Private _TextFormat As TEXTFORMAT_ENUM
    ''' <summary>
    ''' THAI changes how references are shown: calculateString adds no arrow suffix, and a non-empty
    ''' linkedValReferenceThai replaces txt in text.
    ''' </summary>
    Enum LANGUAGE As Integer
        GERMAN = 0
        THAI = 1
    End Enum
    ''' <summary>
    ''' FROM_DB text uses the box's own foreground color, while NOT_FROM_DB gets a separate color in
    ''' writeText and the color flag in getRtf.
    ''' </summary>
    Enum SOURCE_TYPES
        FROM_DB
        NOT_FROM_DB
    End Enum
    Public Structure TYPES
        Public type As String
        Public Const PL As String = "pl"
        Public Const DE As String = "de"
        Public Const Phonetic As String = "tt"
        Public Const TH As String = "th"
    End Structure

    Private _sourceType As SOURCE_TYPES

    Dim wType As String
    Dim txt As String = ""
    Dim comment As String
    Dim idTxt As String = ""
    ''' <summary>
    ''' Character count of the word's rendered line; calculateString estimates it and the write
    ''' methods overwrite it with the measured count.
    ''' </summary>
    Dim textLen As Integer
    Dim rtfLen As Integer
    Dim textOnlyLen As Integer
    ''' <summary>
    ''' Display string built as word, comment, type, reference, in that order; getRtf splits it back
    ''' apart.
    ''' </summary>
    Dim textLenString As String
    ''' <summary>
    ''' Six-space indent put before every translation line in text, id and the write methods.
    ''' </summary>
    Private Function txtTab() As String
        Return "      "
    End Function
    ''' <summary>
    ''' -1 means no explicit order, so CompareTo falls back to text comparison.
    ''' </summary>
    Private _sortIndex As Integer = -1
    Public linkedVal As String
    Public linkedValReference As String
    Public linkedValReferenceThai As String
    Public linkedValReferenceDescription As String

    ''' <summary>
    ''' Stays Nothing until the first addTranslation; only removeTransations resets it.
    ''' </summary>
    Dim wordTranslation() As Word
    Public lang As LANGUAGE
    Dim rtfLang As LANGUAGE = LANGUAGE.GERMAN
    Dim useTab As Boolean = False
    Dim showTyp As Boolean = True
    ''' <summary>
    ''' Is true only while wordTranslation exists, because the setter and removeTransations enforce
    ''' it; the translation loops rely on this and do not check for Nothing.
    ''' </summary>
    Dim showTxtWithTranslation As Boolean = False
    ''' <summary>
    ''' Cached " (comment)" and " [type]" suffixes, rebuilt by calculateString.
    ''' </summary>
    Dim stringAddOn As String = ""
    Dim stringType As String = ""
    ''' <summary>
    ''' Holds " -&gt; description" and is assigned only when a reference is set and linkedVal is
    ''' empty; it starts empty.
    ''' </summary>
    Dim linkedValReferenceAddOn As String = ""
    ''' <summary>
    ''' Length correction for Thai entries whose text shows the Thai reference instead of txt.
    ''' </summary>
    Dim textLenAddOn As Long = 0
    Dim translated As Boolean = False
    ''' <summary>
    ''' Cached so calculateString and the write methods need not recheck the strings.
    ''' </summary>
    Dim linkedValIsSet As Boolean
    Dim linkedValReferenceIsSet As Boolean

    Sub New()

    End Sub

    ''' <summary>
    ''' SortIndex defaults to -1 when no database order is passed.
    ''' </summary>
    Sub New(language As LANGUAGE, ByVal txt As String, ByVal comment As String, ByVal type As String, ByVal linkedVal As String, ByVal linkedValReference As String, ByVal linkedValReferenceThai As String, ByVal linkedValReferenceDescription As String, ByVal sourceTypeLoc As SOURCE_TYPES, Optional dbSortIndex As Int32 = -1)
        Me.txt = txt
        Me.comment = comment
        Me.wType = type
        Me._sourceType = sourceTypeLoc
        Me.linkedVal = linkedVal
        Me.lang = language
        Me.linkedValReference = linkedValReference
        Me.linkedValReferenceThai = linkedValReferenceThai
        Me.linkedValReferenceDescription = linkedValReferenceDescription
        Me.SortIndex = dbSortIndex
        ' Not binds looser than =, so this is Not (linkedVal = ""); under VB string rules a
        ' Nothing linkedVal also counts as unset.
        linkedValIsSet = Not linkedVal = ""
        linkedValReferenceIsSet = Not linkedValReference = ""
        ' Runs last because it reads every field assigned above.
        calculateString()
    End Sub
    ''' <summary>
    ''' Matches the constructor but leaves SortIndex, TextFormat and the display flags unchanged.
    ''' </summary>
    Public Sub setNewValues(language As LANGUAGE, ByVal txt As String, ByVal comment As String, ByVal type As String, ByVal linkedVal As String, ByVal linkedValReference As String, ByVal linkedValReferenceThai As String, ByVal linkedValReferenceDescription As String, ByVal sourceTypeLoc As SOURCE_TYPES)
        Me.txt = txt
        Me.comment = comment
        Me.wType = type
        Me._sourceType = sourceTypeLoc
        Me.linkedVal = linkedVal
        Me.lang = language
        Me.linkedValReference = linkedValReference
        Me.linkedValReferenceThai = linkedValReferenceThai
        Me.linkedValReferenceDescription = linkedValReferenceDescription
        linkedValIsSet = Not linkedVal = ""
        linkedValReferenceIsSet = Not linkedValReference = ""
        calculateString()
    End Sub
    Public Property TextFormat() As TEXTFORMAT_ENUM
        Get
            Return _TextFormat
        End Get
        Set(value As TEXTFORMAT_ENUM)
            _TextFormat = value
        End Set
    End Property


    ''' <summary>
    ''' Grows the array by exactly one slot per call: with three translations t is 3, and the new
    ''' word lands at index 3.
    ''' </summary>
    Sub addTranslation(w As Word)

        Dim t As Integer = 0
        If wordTranslation IsNot Nothing Then t = wordTranslation.Length

        ReDim Preserve wordTranslation(t)
        wordTranslation(t) = w
    End Sub
    Public ReadOnly Property TranslationsCount As Integer
        Get
            If wordTranslation IsNot Nothing Then
                Return wordTranslation.Length
            End If
            Return 0
        End Get
    End Property
    Public Property isTranslated() As Boolean
        Get
            Return translated
        End Get
        Set(value As Boolean)
            translated = value
        End Set
    End Property

    Public Property SortIndex As Integer
        Get
            Return _sortIndex
        End Get
        Set(value As Integer)
            _sortIndex = value
        End Set
    End Property

    Public Property SourceType As SOURCE_TYPES
        Get
            Return Me._sourceType
        End Get
        Set(value As SOURCE_TYPES)
            Me._sourceType = value
        End Set
    End Property

    ''' <summary>
    ''' There is no range check; an index outside 0..TranslationsCount-1 throws, and so does any
    ''' index while no translation exists.
    ''' </summary>
    Function getTranslation(idx As Integer) As Word

        Return wordTranslation(idx)

    End Function


    ''' <summary>
    ''' Also turns showTextWithTranslation off, as it stays off while no translation array exists.
    ''' </summary>
    Sub removeTransations()
        wordTranslation = Nothing
        showTxtWithTranslation = False
    End Sub

    ''' <summary>
    ''' The setter recomputes the cached strings after the change.
    ''' </summary>
    Public Property rtfLanguage() As LANGUAGE
        Get
            Return rtfLang
        End Get
        Set(ByVal value As LANGUAGE)
            rtfLang = value
            calculateString()
        End Set
    End Property
    Public ReadOnly Property LinkTo As String
        Get
            Return linkedValReference
        End Get
    End Property
    ''' <summary>
    ''' stringType and textLen depend on this flag, so the setter rebuilds them.
    ''' </summary>
    Public Property showType() As Boolean
        Get
            Return Me.showTyp
        End Get
        Set(ByVal value As Boolean)
            Me.showTyp = value
            calculateString()
        End Set
    End Property
    ''' <summary>
    ''' Setting true is ignored while no translations exist. The setter does not call
    ''' calculateString, so idTxt and textLen keep their earlier values.
    ''' </summary>
    Public Property showTextWithTranslation() As Boolean
        Get
            Return Me.showTxtWithTranslation
        End Get
        Set(ByVal value As Boolean)

            If Not wordTranslation Is Nothing Then
                Me.showTxtWithTranslation = value
            Else
                Me.showTxtWithTranslation = False
            End If
        End Set
    End Property
    Public ReadOnly Property textOnly() As String
        Get
            Return txt
        End Get
    End Property
    ''' <summary>
    ''' With translations shown, returns txt plus addOn, then one indented line per translation,
    ''' each ending in a newline and using that translation's own text. Otherwise addOn is ignored
    ''' and the Thai reference wins over txt.
    ''' </summary>
    Public ReadOnly Property text(Optional addOn As String = "") As String
        Get

            If Me.showTxtWithTranslation Then
                Dim str As String = "" & txt & addOn & System.Environment.NewLine
                Dim idx As Integer
                For idx = 0 To wordTranslation.Length - 1
                    str = str _
                        & txtTab() _
                        & wordTranslation(idx).text & System.Environment.NewLine
                Next
                Return str
            Else

                If linkedValReferenceThai <> String.Empty Then
                    Return linkedValReferenceThai
                End If
                Return txt
            End If
        End Get
    End Property
    Public ReadOnly Property comments() As String
        Get
            Return comment
        End Get
    End Property
    Public Property type() As String
        Get
            Return wType
        End Get
        Set(ByVal value As String)
            wType = value
        End Set
    End Property
    ''' <summary>
    ''' Same layout as text, but built from the cached idTxt of this word and of each translation.
    ''' </summary>
    Public ReadOnly Property id() As String
        Get
            If Me.showTxtWithTranslation Then
                Dim str As String = "" & idTxt & System.Environment.NewLine
                Dim idx As Integer
                For idx = 0 To wordTranslation.Length - 1
                    str = str _
                        & txtTab() _
                        & wordTranslation(idx).id & System.Environment.NewLine
                Next
                Return str
            Else
                Return idTxt
            End If
        End Get
    End Property

    ''' <summary>
    ''' Adds the translations' lengths only when the caller enables it and this word shows them. For
    ''' example, 13 plus translations of 5 and 7 gives 25.
    ''' </summary>
    Public ReadOnly Property textLength(controlShowWithTranslationsEnabled As Boolean) As Integer
        Get
            If controlShowWithTranslationsEnabled And showTxtWithTranslation Then
                Dim l As Integer = textLen
                Dim idx As Integer
                For idx = 0 To wordTranslation.Length - 1
                    l = l + wordTranslation(idx).textLength(controlShowWithTranslationsEnabled)
                Next
                Return l
            Else


                Return textLen
            End If
        End Get
    End Property
    Public ReadOnly Property textOnlyLength() As Integer
        Get
            Return textOnlyLen
        End Get
    End Property


    ''' <summary>
    ''' After the own display string, each translation adds a newline and its textLength number in
    ''' digits.
    ''' </summary>
    Public ReadOnly Property textLengthString(controlShowWithTranslationsEnabled As Boolean) As String
        Get
            If controlShowWithTranslationsEnabled And showTxtWithTranslation Then
                Dim l As String = Me.textLenString
                Dim idx As Integer
                For idx = 0 To wordTranslation.Length - 1
                    l = l & System.Environment.NewLine & wordTranslation(idx).textLength(controlShowWithTranslationsEnabled)
                Next
                Return l
            Else
                Return Me.textLenString
            End If
        End Get
    End Property
    ''' <summary>
    ''' idTxt length plus one, like the extra character in textLen; the Integer is returned
    ''' converted to String.
    ''' </summary>
    Public ReadOnly Property idLength(controlShowWithTranslationsEnabled As Boolean) As String
        Get
            Return idTxt.Length + 1
        End Get
    End Property

    ''' <summary>
    ''' Maps idx, an offset counted from the first translation (this word's own line excluded), to
    ''' the translation containing it. Lengths 5 and 7 with idx 6 return 1, with wordLen 7 and
    ''' wordStartIdx 5. It returns -1 for a negative idx, when translations are not shown, or when
    ''' idx is past the end.
    ''' </summary>
    Public Function getRowIndex(idx As Integer, onlyID As Boolean, ByRef wordStartIdx As Integer, ByRef wordLen As Integer, Optional useWordIndex As Boolean = False) As Integer

        If idx < 0 Then Return -1
        Dim laenge As Integer
        If showTxtWithTranslation Then
            Dim x As Integer
            For x = 0 To wordTranslation.Length - 1
                If onlyID Then
                    wordLen = wordTranslation(x).idLength(True)
                Else
                    wordLen = wordTranslation(x).textLength(True)
                End If
                laenge = laenge + wordLen
                ' With useWordIndex, idx is a translation number, not a character offset, so the
                ' first x not below idx is returned.
                If Not useWordIndex Then
                    If laenge > idx Then
                        Return x
                    End If
                Else
                    If Not x < idx Then
                        Return x
                    End If
                End If
                ' Set only after the check, so it holds the start of the next translation; for
                ' translation 0 the caller's value stays as passed.
                wordStartIdx = laenge
            Next
        End If
        Return -1
    End Function

    ''' <summary>
    ''' Must run after any field change, because textLen, textLenString and idTxt are only cached
    ''' here.
    ''' </summary>
    Private Sub calculateString()

        If comment <> "" Then
            stringAddOn = " (" & comment & ")"
        Else
            stringAddOn = ""
        End If

        ' Thai entries get no arrow suffix here, because their reference text is shown through
        ' text instead.
        If linkedValIsSet = False And Me.linkedValReferenceIsSet AndAlso lang <> LANGUAGE.THAI Then
            linkedValReferenceAddOn = " -> " & Me.linkedValReferenceDescription
        End If
        If Me.showType Then
            stringType = IIf(String.IsNullOrEmpty(wType), "", " [" & wType & "]")
        Else
            stringType = ""
        End If
        ' For txt "Haus", comment "m" and type "n": 4 + 4 (" [n]") + 4 (" (m)") + 0 + 1 = 13.
        Me.textLen = textOnly.Length + stringType.Length _
            + stringAddOn.Length _
            + linkedValReferenceAddOn.Length _
            + 1
        textOnlyLen = textOnly.Length
        ' Comment comes before type here, the same order writeText uses, so getRtf can find the
        ' type by the last "[".
        Me.textLenString = textOnly & stringAddOn & stringType & linkedValReferenceAddOn
        ' Uses text, not txt, so a Thai reference or the shown translation lines end up in idTxt;
        ' the type suffix is left out.
        Me.idTxt = text & stringAddOn & linkedValReferenceAddOn

        ' For a Thai entry with a reference, text shows a non-empty linkedValReferenceThai instead
        ' of txt, so textLen moves by the length difference. A 3-character txt shown as a
        ' 5-character reference adds 2.
        If Me.linkedValReferenceIsSet AndAlso Me.lang = LANGUAGE.THAI AndAlso linkedValReferenceThai <> String.Empty Then
            textLenAddOn = linkedValReferenceThai.Length - textOnly.Length
        Else
            textLenAddOn = 0
        End If
        textLen += textLenAddOn


    End Sub

    ''' <summary>
    ''' The copy keeps the content fields but has no translations, a SortIndex of -1 and default
    ''' display flags.
    ''' </summary>
    Public Function cloneEmpty() As Word
        Return New Word(Me.lang, Me.txt, Me.comment, Me.wType, Me.linkedVal, Me.linkedValReference, Me.linkedValReferenceThai, Me.linkedValReferenceDescription, Me.SourceType)
    End Function
    ''' <summary>
    ''' Chosen when the argument's static type is RichTextBoxMSExt. Writes at the selection and
    ''' returns how many characters the box grew.
    ''' </summary>
    Public Function writeText(ByRef rtbe As RichTextBoxMSExt, Optional addOn As String = "") As Integer

        ' Keeps selection-change handling off while the runs are inserted, and turns it back on
        ' before returning.
        rtbe.data.checkSelectionChanged = False
        Dim pos As Integer
        pos = rtbe.Text.Length
        ' Unlike calculateString, this sets the arrow suffix for Thai entries too.
        If linkedValIsSet = False And Me.linkedValReferenceIsSet Then
            linkedValReferenceAddOn = " -> " & Me.linkedValReferenceDescription
        End If

        rtbe.SelectionFont = GeneratorCustom.fontBold

        Dim str As String = Me.txt & linkedValReferenceAddOn
        Dim l As Integer
        l = rtbe.Text.Length
        rtbe.SelectedText = str

        rtbe.SelectionFont = GeneratorCustom.fontNormal

        ' addOn goes inline only when no translation lines follow; otherwise it is appended after
        ' them.
        Dim addOnNotEmpty As Boolean = Not addOn.Equals("") And Not Me.showTxtWithTranslation
        If addOnNotEmpty Then
            str = stringAddOn & stringType & addOn
        Else
            str = stringAddOn & stringType
        End If

        rtbe.SelectedText = str

        l = rtbe.Text.Length - l
        ' The measured word line, including an inline addOn, replaces the estimate from
        ' calculateString.
        Me.textLen = l

        If showTxtWithTranslation Then
            rtbe.SelectionFont = GeneratorCustom.fontNormalThai
            ' One extra for the line break that starts the translation block.
            textLen = textLen + 1
            Dim idx As Integer
            For idx = 0 To wordTranslation.Length - 1
                str = ""

                l = rtbe.Text.Length
                str = str _
                    & System.Environment.NewLine _
                    & txtTab() _
                    & wordTranslation(idx).id
                rtbe.SelectedText = str

                l = rtbe.Text.Length - l

                ' Each translation's textLen becomes the exact count of its newline, indent and
                ' id, which getRowIndex then sums.
                wordTranslation(idx).textLen = l
            Next

        End If
        ' When addOn was held back, it goes after the last translation; for an empty addOn this
        ' appends nothing.
        If Not addOnNotEmpty Then
            rtbe.SelectedText = addOn
        End If
        pos = rtbe.Text.Length - pos
        rtbe.data.checkSelectionChanged = True
        Return pos

    End Function
    ''' <summary>
    ''' Late-bound overload for other box types: rtbe needs data, writeWordBold, Selection and the
    ''' font and color members. Every run is mirrored into a scratch RichTextBox so lengths are
    ''' counted on plain text.
    ''' </summary>
    Public Function writeText(ByRef rtbe As Object, Optional addOn As String = "") As Integer

        ' The scratch box starts empty, so pos is 0 and its final length equals the total written.
        Dim rtb As New RichTextBox
        rtbe.data.checkSelectionChanged = False
        Dim pos As Integer = rtb.Text.Length
        If linkedValIsSet = False And Me.linkedValReferenceIsSet Then
            linkedValReferenceAddOn = " -> " & Me.linkedValReferenceDescription
        End If

        Dim l As Integer
        Dim str As String

        Dim fontNormalTxt As System.Drawing.Font
        ' Without bold, the font follows the script of the word; with bold, the word gets the bold
        ' font and the suffixes the normal one.
        If Not rtbe.writeWordBold Then

            If UnicodeStrings.isThaiWord(txt.Trim) Then
                fontNormalTxt = GeneratorCustom.fontNormalThai
            Else
                fontNormalTxt = GeneratorCustom.fontNormal
            End If
            rtbe.SelectionFont = fontNormalTxt

        Else
            fontNormalTxt = GeneratorCustom.fontNormal
            rtbe.SelectionFont = GeneratorCustom.fontBoldTX
        End If

        rtbe.SelectionBackColor = rtbe.BackColor

        ' Color comes from SourceType, as in getRtf.
        If SourceType = SOURCE_TYPES.FROM_DB Then
            rtbe.SelectionColor = rtbe.ForeColor
        Else
            rtbe.SelectionColor = TortaBex.WordList.solidBrushNormalNotFromDB.Color
        End If


        Dim addOnNotEmpty As Boolean = Not addOn.Equals("") And Not Me.showTxtWithTranslation

        ' Word and suffixes go in as two plain runs, and textLen is set to their combined
        ' scratch-box length.
        If TextFormat = TEXTFORMAT_ENUM.SINGLELINE Then
            str = Me.txt & linkedValReferenceAddOn
            l = rtb.Text.Length


            rtbe.SelectedText = str
            rtb.SelectedText = str


            rtbe.SelectionFont = fontNormalTxt

            If addOnNotEmpty Then
                str = stringAddOn & stringType & addOn
            Else
                str = stringAddOn & stringType
            End If

            rtbe.SelectedText = str

            rtb.SelectedText = str

            l = rtb.Text.Length - l


            Me.textLen = l
        Else


            l = rtb.Text.Length
            rtbe.SelectedText = Me.txt
            ' Switching color after the word makes the reference suffix the gray italic run, while
            ' the scratch box gets word and reference as one string.
            rtbe.Selection.ForeColor = Color.FromArgb(128, 128, 128)
            rtbe.Selection.Italic = True
            rtbe.SelectedText = Me.linkedValReferenceAddOn
            rtbe.Selection.Italic = False
            rtbe.Selection.ForeColor = rtbe.ForeColor
            str = Me.txt & Me.linkedValReferenceAddOn

            rtb.SelectedText = str

            rtbe.SelectionFont = fontNormalTxt

            If addOnNotEmpty Then
                If Me.lang = LANGUAGE.THAI Then
                    ' Thai suffixes use 14/20 of the normal size, so a 20-point font writes them
                    ' at 14 points.
                    rtbe.Selection.FontSize = fontNormalTxt.Size / 20.0F * 14
                End If

                rtbe.SelectedText = Me.stringAddOn
                rtbe.Selection.Italic = True
                rtbe.SelectedText = Me.stringType
                rtbe.Selection.Italic = False
                rtbe.Selection.ForeColor = Color.FromArgb(41, 42, 173)
                rtbe.SelectedText = addOn

                str = stringAddOn & stringType & addOn
            Else

                If Me.lang = LANGUAGE.THAI Then
                    rtbe.Selection.FontSize = fontNormalTxt.Size / 20.0F * 14
                End If
                rtbe.Selection.Italic = True
                rtbe.SelectedText = Me.stringAddOn
                rtbe.Selection.Italic = False
                rtbe.Selection.ForeColor = rtbe.ForeColor
                ' The bracket only as stringType holds it, so the scratch box gets the same text.
                If stringType <> "" Then
                    rtbe.SelectedText = " ["
                    rtbe.Selection.ForeColor = Color.FromArgb(41, 42, 173)
                    rtbe.SelectedText = Me.wType
                    rtbe.Selection.ForeColor = rtbe.ForeColor
                    rtbe.SelectedText = "]"
                End If
                str = stringAddOn & stringType
            End If
            rtb.SelectedText = str
            l = rtb.Text.Length - l

            Me.textLen = l
        End If

        ' Translation lines work as in the other overload, but the font is picked per line by
        ' script, and the textLen of each is counted in the scratch box.
        If showTxtWithTranslation Then
            textLen = textLen + 1
            Dim idx As Integer
            For idx = 0 To wordTranslation.Length - 1
                str = ""

                l = rtb.Text.Length
                rtbe.SelectedText = System.Environment.NewLine
                rtb.SelectedText = System.Environment.NewLine
                str = str _
                    & txtTab() _
                    & wordTranslation(idx).id
                ' Trimmed so the leading indent does not affect the script check.
                If UnicodeStrings.isThaiWord(str.Trim) Then
                    rtbe.SelectionFont = GeneratorCustom.fontNormalThai
                Else
                    rtbe.SelectionFont = GeneratorCustom.fontNormal
                End If
                rtbe.SelectedText = str
                rtb.SelectedText = str

                l = rtb.Text.Length - l

                wordTranslation(idx).textLen = l
            Next

        End If
        ' Held-back addOn goes last, in both boxes, so the counts stay equal.
        If Not addOnNotEmpty Then
            rtbe.SelectedText = addOn
            rtb.SelectedText = addOn
        End If
        ' Returns characters written, measured on the scratch box, not on rtbe.
        l = rtb.Text.Length - pos

        rtbe.data.checkSelectionChanged = True
        rtb.Dispose()
        rtb = Nothing
        Return l

    End Function

    ''' <summary>
    ''' Writes text, which may include translation lines, and the reference suffix, but never the
    ''' type. It uses appendText instead of the selection and returns the growth of rtbe.Text.
    ''' </summary>
    Public Function writeId(ByRef rtbe As Object, Optional addOn As String = "") As Integer
        Dim pos As Integer
        rtbe.data.checkSelectionChanged = False


        pos = rtbe.Text.Length

        If linkedValIsSet = False And Me.linkedValReferenceIsSet Then
            linkedValReferenceAddOn = " -> " & Me.linkedValReferenceDescription
        End If


        Dim str As String
        ' With a reference, the arrow suffix shares the first, possibly bold, run; without one,
        ' any suffix goes with comment and addOn in the normal run.
        If Me.linkedValReferenceIsSet Then
            If Not rtbe.writeWordBold Then
                rtbe.SelectionFont = GeneratorCustom.fontNormal
            Else
                rtbe.SelectionFont = GeneratorCustom.fontBold
            End If
            str = Me.text & linkedValReferenceAddOn
            rtbe.appendText(str)
            rtbe.SelectionFont = GeneratorCustom.fontNormal
            str = stringAddOn & addOn
            rtbe.appendText(str)
        Else
            If Not rtbe.writeWordBold Then
                rtbe.SelectionFont = GeneratorCustom.fontNormal
            Else
                rtbe.SelectionFont = GeneratorCustom.fontBold
            End If
            str = Me.text
            rtbe.appendText(str)
            rtbe.SelectionFont = GeneratorCustom.fontNormal
            str = stringAddOn & Me.linkedValReferenceAddOn & addOn
            rtbe.appendText(str)
        End If

        pos = rtbe.Text.Length - pos

        rtbe.data.checkSelectionChanged = True
        Return pos
    End Function

#Region "RTF"
    ''' <summary>
    ''' Words match when text, comment, linkedVal and SourceType match; Nothing counts as "", and
    ''' the case-insensitive text compare applies.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        ' A non-Word argument makes this cast throw.
        Dim w As Word = CType(obj, Word)

        If If(w.textOnly, "") = If(Me.textOnly, "") Then
            If If(w.comments, "") = If(Me.comments, "") Then
                If If(w.linkedVal, "") = If(Me.linkedVal, "") Then
                    Return w.SourceType = Me.SourceType

                End If
            End If

        End If
        Return False
    End Function

    ''' <summary>
    ''' Leading "*" marks the phonetic form, which CompareTo also sorts after the other words.
    ''' </summary>
    Public Function isPhoneticWord() As Boolean
        Return txt.StartsWith("*")
    End Function

    ''' <summary>
    ''' Splits textLengthString into the word, the middle part and the type, then converts the word
    ''' and middle part with AnsiOrThaiTextToRtf.
    ''' </summary>
    Public Function getRtf(ByVal searchString As String, ByVal _searchIgnoreString As String) As String
        Dim str As String
        str = Me.textLengthString(False)

        Dim p1 As String
        ' textOnlyLength matches the word at the start of textLengthString, so p1 is exactly the
        ' word.
        p1 = str.Substring(0, Me.textOnlyLength)
        Dim searchStrings(0) As String
        searchStrings(0) = searchString
        Dim blue As Boolean

        ' The color flag follows the source, as in writeText.
        blue = Me.SourceType = SOURCE_TYPES.NOT_FROM_DB

        Dim tag As String

        tag = RtfDocument.getRtfCode(True, False, blue, False, False, RtfDocument.TEXTSIZE_ENUM.NORMAL, False)

        RtfDocument.getRtfCode(True, False, blue, False, False, RtfDocument.TEXTSIZE_ENUM.NORMAL, True)

        Dim tagE As String = RtfDocument.getRtfCode(False, False, blue, False, False, RtfDocument.TEXTSIZE_ENUM.NORMAL, False)

        Dim startIdx As Int32 = str.LastIndexOf("[")

        Dim typ As String
        ' The length works out to startIdx - textOnlyLength - 1, the text between the word and the
        ' space before the last "[". For "Haus (m) [n]" with textOnlyLength 4 and "[" at 9, that
        ' gives 4 characters, " (m)". With no "[" at all (no type shown), all text after the word is
        ' taken.
        If startIdx < 0 Then startIdx = str.Length + 1
        typ = Utilities.UnicodeStrings.AnsiOrThaiTextToRtf(str.Substring(textOnlyLength, str.Length - textOnlyLength - ((str.Length - startIdx)) - 1))

        ' The type is written again from Me.type in brackets, whether or not it was shown, so
        ' anything after the last "[" in str does not appear.
        str = tag _
        & Utilities.UnicodeStrings.AnsiOrThaiTextToRtf(p1) _
        & tagE _
        & typ _
        & tagE _
        & " [" & Me.type & tagE & "]" _
        & Environment.NewLine

        Return str
    End Function

#End Region
    ''' <summary>
    ''' Both explicit sort indexes win outright; otherwise "*" words go after the others, and the
    ''' text is compared in up to three normalized passes.
    ''' </summary>
    Public Overridable Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo

        Dim t As Word = CType(obj, Word)
        ' When only one side has an index, the indexes are ignored and text decides.
        If SortIndex > -1 AndAlso t.SortIndex > -1 Then
            Select Case SortIndex
                Case t.SortIndex
                    Return 0
                Case Is < t.SortIndex
                    Return -1
                Case Is > t.SortIndex
                    Return 1
            End Select
        End If

        ' Two "*" words both fall through to the text passes.
        If txt.StartsWith("*") Then
            If Not t.txt.StartsWith("*") Then
                Return 1
            End If
        ElseIf t.txt.StartsWith("*") Then
            Return -1
        End If
        Dim strT, strM As String
        Dim result As Integer
        strT = t.textOnly.ToUpper
        strM = Me.textOnly.ToUpper

        ' First pass compares upper-cased text after LatinToAscii and ignoreSpecialsFromUpper.
        strT = UnicodeStrings.LatinToAscii(strT)
        strM = UnicodeStrings.LatinToAscii(strM)

        strT = UnicodeStrings.ignoreSpecialsFromUpper(strT)
        strM = UnicodeStrings.ignoreSpecialsFromUpper(strM)

        If strM = strT Then
            result = 0
        ElseIf strM < strT Then
            result = -1
        ElseIf strM > strT Then
            result = 1
        End If

        ' On a tie, the comparison repeats without LatinToAscii.
        If result = 0 Then
            strT = t.textOnly.ToUpper
            strM = Me.textOnly.ToUpper

            strT = UnicodeStrings.ignoreSpecialsFromUpper(strT)
            strM = UnicodeStrings.ignoreSpecialsFromUpper(strM)

            If strM = strT Then
                result = 0
            ElseIf strM < strT Then
                result = -1
            ElseIf strM > strT Then
                result = 1
            End If
        End If

        ' The last tie-break uses makeSpecialsFromUpper instead; a tie here returns 0.
        If result = 0 Then
            strT = t.textOnly.ToUpper
            strM = Me.textOnly.ToUpper

            strT = UnicodeStrings.makeSpecialsFromUpper(strT)
            strM = UnicodeStrings.makeSpecialsFromUpper(strM)
            If strM = strT Then
                result = 0
            ElseIf strM < strT Then
                result = -1
            ElseIf strM > strT Then
                result = 1
            End If
        End If

        Return result

    End Function
End Class
