''' <summary>
''' creates rtf code from its existing rtf code and from its components like text size and text bold, blue, grey etc.
''' </summary>
''' <remarks></remarks>
Public Class RtfDocument


    Public Shared rtfDef As String = "{\rtf1\ansi\ansicpg1252\uc0\deff1{\fonttbl" & System.Environment.NewLine
    Public Shared f0 As String = "{\f0\fswiss\fcharset0\fprq2 Arial;}" & System.Environment.NewLine
    Public Shared f1 As String = "{\f1\fswiss\fcharset0\fprq2 Tahoma;}" & System.Environment.NewLine
    Public Shared f2 As String = "{\f2\froman\fcharset2\fprq2 Symbol;}}" & System.Environment.NewLine
    ''' <summary>
    ''' The leading ';' makes entry 0 the default colour, so indices count from 1: \cf4 is 0,0,255,
    ''' \cf5 is 128,128,128, \cf6 is 41,41,173 and \cb3 is 153,255,153. Reordering entries shifts
    ''' every colour tag.
    ''' </summary>
    Public Shared colorTbl As String = "{\colortbl;\red0\green0\blue0;\red255\green255\blue255;\red153\green255\blue153;\red0\green0\blue255;\red128\green128\blue128;\red41\green41\blue173;}" & System.Environment.NewLine
    Public Shared style As String = "{\stylesheet{\s0\f0\fs24 [Normal];}{\*\cs10\additive Default Paragraph Font;}{\s16\f0\fs24 [Normal];}}" & System.Environment.NewLine
    Public Shared generator As String = "{\*\generator TX_RTF32 10.1.323.500;}"

    ''' <summary>
    ''' Shared fields are initialised in declaration order, so RTF_START must stay below the parts
    ''' it joins. It is built once, so later changes to rtfDef, f0 or colorTbl do not reach it.
    ''' </summary>
    Public Shared RTF_START As String = rtfDef & f0 & f1 & f2 & colorTbl & style & generator & "\deftab1134\paperw12240\paperh15840\margl1440\margt1440\margr1440\margb1440"

    Public Const LEFT_TEXT_BORDER As String = "10"
    Public Const TOP_TEXT_BORDER As String = "10"
    ''' <summary>
    ''' \cellx9360 is the right cell border in twips: 12240 paper width less 1440 left and 1440
    ''' right margin gives 9360, so the single cell spans the text width.
    ''' </summary>
    Public Const RTF_TABLE_CELL_OPEN As String = "\cellx9360\pard\intbl "
    Public Const RTF_TABLE_CELL_CLOSE As String = "\cell\intbl\row\pard\pard"
    Public Const RTF_TABLE_OPEN As String = "\trowd\trgaph30\trleft0\trpaddl10\trpaddt10\trpaddr0\trpaddb0\trpaddfl3\trpaddft3\trpaddfr3\trpaddfb3\clvertalt"
    Public Const RTF_TABLE_CLOSE As String = "\itap0\nowidctlpar\fs1\par"
    ''' <summary>
    ''' Each format constant must end with exactly one space and contain fs20: getRtfCode drops the
    ''' last character before adding \i or a colour tag, and replaces fs20 for small text.
    ''' </summary>
    Public Const RTF_BOLD As String = "\plain\f1\fs20\b "
    Public Const RTF_BOLD_BG As String = "\plain\f1\fs20\b\cb3\chshdng0\chcfpat0\chcbpat3 "
    Public Const RTF_NORMAL As String = "\plain\f1\fs20 "
    Public Const RTF_BLUE_TAG As String = "\cf4"
    Public Const RTF_GREY_TAG As String = "\cf5"
    Public Const RTF_VIOLET_TAG As String = "\cf6"
    Public Const RTF_END As String = "\par }"

    Private _rtfText As System.Text.StringBuilder
    Private _bold As Boolean
    Private _enableThai As Boolean
    Private _blue As Boolean
    Private _grey As Boolean
    Private _violet As Boolean
    Private _italic As Boolean
    Private _TextFormat As TortaBex.Word
    Private _TextSize As TEXTSIZE_ENUM

    ''' <summary>
    ''' sets the rtf header
    ''' </summary>
    ''' <param name="EnableThai"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal EnableThai As Boolean)
        _rtfText = New System.Text.StringBuilder
        _enableThai = EnableThai
        _rtfText.AppendLine(RTF_START)
        _rtfText.AppendLine(RTF_NORMAL)
    End Sub

    Public Property TextFormat() As TortaBex.Word
        Get
            Return _TextFormat
        End Get
        Set(ByVal value As TortaBex.Word)
            _TextFormat = value
        End Set
    End Property

    Public Enum TEXTSIZE_ENUM
        NORMAL
        SMALL
    End Enum

    Public Property TextSize() As TEXTSIZE_ENUM
        Get
            Return _TextSize
        End Get
        Set(ByVal value As TEXTSIZE_ENUM)
            _TextSize = value
        End Set
    End Property
    ''' <summary>
    ''' returns the current rtf document
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property RtfText() As String
        Get
            ' RTF_END is added to the returned string only; the builder is unchanged, so reads can
            ' repeat and more text can still be added.
            Return _rtfText.ToString & RTF_END
        End Get
    End Property

    ''' <summary>
    ''' sets the current textformat to bold
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Bold() As Boolean
        Get
            Return _bold
        End Get
        Set(ByVal value As Boolean)
            _bold = value
        End Set
    End Property


    ''' <summary>
    ''' sets the current textformat to italic
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Italic() As Boolean
        Get
            Return _italic
        End Get
        Set(ByVal value As Boolean)
            _italic = value
        End Set
    End Property

    ''' <summary>
    ''' sets the current textformat to grey
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Grey() As Boolean
        Get
            Return _grey
        End Get
        Set(ByVal value As Boolean)
            _grey = value
        End Set
    End Property

    ''' <summary>
    ''' sets the current textformat to blue
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Blue() As Boolean
        Get
            Return _blue
        End Get
        Set(ByVal value As Boolean)
            _blue = value
        End Set
    End Property


    ''' <summary>
    ''' sets the current textformat to violet
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Violet() As Boolean
        Get
            Return _violet
        End Get
        Set(ByVal value As Boolean)
            _violet = value
        End Set
    End Property


    ''' <summary>
    ''' starts a table 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OpenTable()
        _rtfText.AppendLine(RTF_TABLE_OPEN)
    End Sub

    ''' <summary>
    ''' closes a table
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CloseTable()
        _rtfText.AppendLine(RTF_TABLE_CLOSE)
    End Sub

    ''' <summary>
    ''' starts a table row
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub StartTableRow()
        ' Pair with EndTableRow around the row's AddText calls; the cell opened here is closed
        ' only there.
        _rtfText.AppendLine(RTF_TABLE_CELL_OPEN)
    End Sub


    ''' <summary>
    ''' adds a text at the current position
    ''' </summary>
    ''' <param name="text"></param>
    ''' <remarks></remarks>
    Public Sub AddText(ByVal text As String)
        ' The format is taken from the flags at the time of each call; a flag changed later
        ' affects only later AddText calls.
        Dim s As String = getRtfCode(_bold, _italic, _blue, _grey, _violet, TextSize, False)
        _rtfText.Append(s)
        ' Escaping is chosen once by the constructor flag.
        If _enableThai Then
            _rtfText.AppendLine(Utilities.UnicodeStrings.AnsiOrThaiTextToRtf(text))
        Else
            _rtfText.AppendLine(Utilities.UnicodeStrings.AnsiTextToRtf(text))
        End If
    End Sub


    ''' <summary>
    ''' replaces the rtf code of an existing rtf code with a new code depending on given param 
    ''' </summary>
    ''' <param name="bold"></param>
    ''' <param name="italic"></param>
    ''' <param name="blue"></param>
    ''' <param name="grey"></param>
    ''' <param name="violet"></param>
    ''' <param name="fontsize"></param>
    ''' <param name="bg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function getRtfCode(ByVal bold As Boolean, ByVal italic As Boolean, ByVal blue As Boolean, ByVal grey As Boolean, ByVal violet As Boolean, ByVal fontsize As TEXTSIZE_ENUM, ByVal bg As Boolean) As String
        Dim s As String
        If bold Then
            ' The background colour applies only to bold text; bg is ignored otherwise.
            If bg Then
                s = RTF_BOLD_BG
            Else
                s = RTF_BOLD
            End If
        Else
            s = RTF_NORMAL
        End If
        If fontsize = RtfDocument.TEXTSIZE_ENUM.SMALL Then
            ' \fs counts half-points, so 20 is 10 pt and 14 is 7 pt.
            s = s.Replace("fs20", "fs14")
        End If
        If italic Then
            ' "\plain\f1\fs20 " with italic and blue becomes "\plain\f1\fs20\i\cf4 ".
            s = s.Substring(0, s.Length - 1) & "\i "
        End If
        ' Blue takes precedence over grey, and grey over violet; at most one colour tag is added.
        If blue Then
            s = s.Substring(0, s.Length - 1) & "\cf4 "
        ElseIf grey Then
            s = s.Substring(0, s.Length - 1) & "\cf5 "
        ElseIf violet Then
            s = s.Substring(0, s.Length - 1) & "\cf6 "
        End If
        Return s
    End Function


    ''' <summary>
    ''' closes a table row row
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub EndTableRow()
        _rtfText.AppendLine(RTF_TABLE_CELL_CLOSE)
    End Sub

    ''' <summary>
    ''' creates a table row with the current or given rtf code
    ''' </summary>
    ''' <param name="rowInnerTextAsRtf"></param>
    ''' <remarks></remarks>
    Public Sub addTableRow(ByVal rowInnerTextAsRtf As String)
        ' rowInnerTextAsRtf is inserted as is, unlike AddText which escapes its text, so it must
        ' already be RTF.
        _rtfText.AppendLine(RTF_TABLE_CELL_OPEN & rowInnerTextAsRtf & RTF_TABLE_CELL_CLOSE)
    End Sub

    ''' <summary>
    ''' saves the current text
    ''' </summary>
    ''' <param name="filepath">the filepath for the new file</param>
    ''' <remarks></remarks>
    Public Sub Save(ByVal filepath As String)
        ' CreateNew throws an IOException if the file exists, so an existing file is never
        ' overwritten.
        Dim rtfFile As New IO.FileStream(filepath, IO.FileMode.CreateNew)
        Dim encoding As New System.Text.UTF8Encoding(True)
        ' GetBytes emits no byte order mark, whatever the True flag says; the file starts directly
        ' with the RTF text.
        Dim res() As Byte = encoding.GetBytes(RtfText)
        rtfFile.Write(res, 0, res.Length)
        rtfFile.Close()
    End Sub


End Class
