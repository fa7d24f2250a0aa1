' Builds, saves and loads the dictionary data that a word list works with. Rows come from an
' Access database through OleDb: writeData turns client query rows into Word objects in an
' IWordList, and makeDS fills a typed dsGermanThai from the server queries. serializeData and
' serializeDataMyTalleVo write the list's data as a gzip-compressed BinaryFormatter stream (.bin)
' and can call serDS, which stores a dataset's XML as a gzip-compressed serialized string (.ser);
' deserializeData and desDS read those files back. makeDS, serDS and desDS share the cached
' dsGermanThai1 and the shared file name fields, and Option Compare Text makes the = tests on
' dict, such as dict = "th-de", ignore case.
Option Compare Text

Imports System.IO
Imports System.Data.OleDb
Imports TortaBex

Public Class GeneratorCustom
  Implements IDisposable

  ''' <summary>
  ''' Folder that every .ser and .bin file in this class is read from and written to; only the
  ''' constructor sets it.
  ''' </summary>
  Private CurrentPath As String

  ''' <summary>
  ''' Has no declared type, so Dispose reaches rtb.data through late binding at run time.
  ''' </summary>
  Private rtb
  Private lbl As Label
  Private doStop As Boolean

  Public Sub New(ByVal path As String, Optional ByVal lbl As Label = Nothing)
    Me.CurrentPath = path
  End Sub

  Public Const TABLE_NAME_GERMAN_THAI As String = "tblGermanThai"
  Public Const TABLE_NAME_THAI_GERMAN As String = "tblThaiGerman"


  Public Const QUERY_NAME_GERMAN_THAI As String = "tblQryGermanThai"

  Public Const QUERY_NAME_THAI_GERMAN As String = "tblQryThaiGerman"
  Public Const QUERY_NAME_ALL As String = "tblServerALL"

  ''' <summary>
  ''' The server queries alias their columns to the short DS_COLUMN_NAME_* letters. The Thai-German
  ''' query maps thai to g and german to t, so g holds the source-language word and t the target in
  ''' either direction, and the all query does the same with LangFrom and LangTo.
  ''' </summary>
  Public Const QUERY_GERMAN_THAI_SERVER As String = _
"SELECT countryCode as o, comments as  c, german as  g, thai as  t, wordType as  y, checked as  k, GermanLinkedReference as  gl, GermanLinkedReferenceDescription as  gld, GermanLinkedWordInPhrase as  gw, ThaiLinkedReference as  tl, showIfdistinct as  v FROM tblQryGermanThai order by id asc"


  Public Const QUERY_THAI_GERMAN_SERVER As String = _
"SELECT countryCode as o, comments as  c, thai as  g, german as  t, wordType as  y, checked as  k, GermanLinkedReference as  gl, GermanLinkedReferenceDescription as  gld, GermanLinkedWordInPhrase as  gw, ThaiLinkedReference as  tl, showIfdistinct as  v FROM tblQryThaiGerman order by id asc"

  Public Const QUERY_ALL_SERVER As String = _
"SELECT countryCode as o, comments as  c, LangFrom as  g, LangTo as  t, wordType as  y, checked as  k, GermanLinkedReference as  gl, GermanLinkedReferenceDescription as  gld, GermanLinkedWordInPhrase as  gw, ThaiLinkedReference as  tl, showIfdistinct as  v FROM tblServerALL order by id asc"

  Public Const QUERY_NAME_GERMAN_THAI_CLIENT As String = "qryTblqryClientDistinct"
  Public Const QUERY_NAME_GERMAN_THAI_CLIENT_TH As String = "qryTblqryClientThaiDistinct"
  Public Const QUERY_NAME_GERMAN_THAI_CLIENT_ALL = "tblClientAll"

  Public Const TABLE_NAME_GERMAN_THAI_CLIENT As String = "tblQryClient"

  Public Const COLUMN_NAME_WORDTYPE As String = "wordType" ' Substantiv
  Public Const COLUMN_NAME_GERMAN As String = "german"

  ''' <summary>
  ''' writeData reads rows through the DS_COLUMN_IDX_* ordinals below, not through these positions,
  ''' and the two sets differ for the same column (German is 3 in both, but Thai is 4 here and 10
  ''' there).
  ''' </summary>
  Public Const COLUMN_IDX_COUNTRYCODE = 1
  Public Const COLUMN_IDX_COMMENTS = 2
  Public Const COLUMN_IDX_GERMAN = 3
  Public Const COLUMN_IDX_THAI = 4
  Public Const COLUMN_IDX_WORDTYPE = 5
  Public Const COLUMN_IDX_CHECKED = 6
  Public Const COLUMN_IDX_GERMAN_LINKED_REFERENCE = 7
  Public Const COLUMN_IDX_GERMAN_LINKED_REFERENCE_DESCRIPTION = 8
  Public Const COLUMN_IDX_GERMAN_LINKED_WORDINPHRASE = 9
  Public Const COLUMN_IDX_THAI_LINKED_REFERENCE = 10

  ' The following indexes work on the data (datarow)
  ' they may be different compared to the data in the database


  Public Const DS_QUERY_NAME_GERMAN_THAI = "a"
  ''' <summary>
  ''' Zero-based ordinals passed to DataRow.Item in writeData. They must match the column order that
  ''' the client queries return, so adding or reordering a column in those queries shifts which
  ''' value each word gets.
  ''' </summary>
  Public Const DS_COLUMN_IDX_COUNTRYCODE = 2
  Public Const DS_COLUMN_IDX_COMMENTS = 1
  Public Const DS_COLUMN_IDX_GERMAN = 3                    ' German Word
  Public Const DS_COLUMN_IDX_THAI = 10
  Public Const DS_COLUMN_IDX_WORDTYPE = 12                   'wordtype
  Public Const DS_COLUMN_IDX_CHECKED = 0 ' This word is checked


  ' for german linked references
  Public Const DS_COLUMN_IDX_GERMAN_LINKED_REFERENCE = 4
  Public Const DS_COLUMN_IDX_GERMAN_LINKED_REFERENCE_DESCRIPTION = 5

  Public Const DS_COLUMN_IDX_GERMAN_LINKED_WORDINPHRASE = 6
  Public Const DS_COLUMN_IDX_THAI_LINKED_REFERENCE = 8

  Public Const DS_COLUMN_IDX_SHOWIFDISTINCT = 13


  ''' <summary>
  ''' Of these names, o, c, g, t, y, k, gl, gld, gw, tl and v match the aliases in the
  ''' QUERY_*_SERVER statements.
  ''' </summary>
  Public Const DS_COLUMN_NAME_COUNTRYCDE = "o"
  Public Const DS_COLUMN_NAME_COMMENTS = "c"
  Public Const DS_COLUMN_NAME_GERMAN = "g"
  Public Const DS_COLUMN_NAME_THAI = "t"                   ' thai word
  Public Const DS_COLUMN_NAME_PHONETICS = "p"
  Public Const DS_COLUMN_NAME_WORDTYPE = "y"                   ' wordtype
  Public Const DS_COLUMN_NAME_CHECKED = "k"                   ' if a row is checked
  ' for german linked references
  Public Const DS_COLUMN_NAME_GERMAN_LINKED_REFERENCE = "gl"
  Public Const DS_COLUMN_NAME_GERMAN_LINKED_REFERENCE_DESCRIPTION = "gld"

  Public Const DS_COLUMN_NAME_GERMAN_LINKED_WORDINPHRASE = "gw"

  Public Const DS_COLUMN_NAME_THAI_LINKED_REFERENCE = "tl"
  Public Const DS_COLUMN_NAME_SHOWIFDISTINCT = "v"


  ' additional columns
  Public Const DS_COLUMN_NAME_SORTINDEX = "s"
  Public Const DS_COLUMN_NAME_FROMDB = "d"

  Public Const SQL As String = _
   "select * from tblQryGermanThai"

  Public Const SQL_GERMAN_THAI As String = _
     "select * from tblQryGermanThai where comments=@comments and german=@german and len(german)=len(@german) and wordType=@wordType"

  Public Const SQL_GERMAN_THAI_NO_COMMENT As String = _
"select * from tblQryGermanThai where german=@german and len(german)=len(@german) and wordType=@wordType"



  Public Const SQL_GERMAN_THAI_COUNT As String = _
   "select count(*) from tblQryGermanThai"

  Public Shared fontBold As New System.Drawing.Font("Tahoma", 10, FontStyle.Bold)
  Public Shared fontNormal As New System.Drawing.Font("Tahoma", 10, FontStyle.Regular)
  Public Shared fontNormalThai As New System.Drawing.Font("Tahoma", 14, FontStyle.Regular)

  Public Const FONT_FACE As String = "Tahoma"
  Public Const FONT_SIZE_MS As Integer = 10
  ''' <summary>
  ''' The TX sizes are 20 times the MS sizes: 10 gives 200 and 14 gives 280, the same sizes the TX
  ''' fonts below use.
  ''' </summary>
  Public Const FONT_SIZE_TX As Integer = 200

  Public Const FONT_SIZE_MS_THAI As Integer = 14
  Public Const FONT_SIZE_TX_THAI As Integer = 280

  Public Shared fontBoldTX As New System.Drawing.Font("Tahoma", 200, FontStyle.Bold)
  Public Shared fontNormalTX As New System.Drawing.Font("Tahoma", 200, FontStyle.Regular)
  Public Shared fontNormalTXThai As New System.Drawing.Font("Tahoma", 280, FontStyle.Regular)

  Public Shared DEFAULT_SELECTION_BACKCOLOR As Color = System.Drawing.SystemColors.Highlight
  Public Shared DEFAULT_SELECTION_COLOR As Color = System.Drawing.SystemColors.HighlightText


  Private Const USE_MS_WORD_FORMAT = True

  Public Const TEST_NO_DATA As Boolean = False

  Public Const CALCULATE_FROM_DATASET As Boolean = True

  Private Const GENERATOR_RTF_FILENAME = "tmp"

  Private iCounter As Integer = 0


  ''' <summary>
  ''' Shared and mutable: makeDS overwrites both for every instance with the th-de or de-th names,
  ''' then tests CLIENT_TEXT_FILENAME to pick its query.
  ''' </summary>
  Public Shared SERVER_DATASET_FILENAME As String = "data2.bin"
  Public Shared CLIENT_TEXT_FILENAME As String = "data.int"

  Public Const SERVER_DATASET_FILENAME_DE_TH As String = "data2.bin"
  Public Const SERVER_DATASET_FILENAME_TH_DE As String = "datat2.bin"
  Public Const CLIENT_DATA_FILENAME_DE_TH = "data.bin"
  Public Const CLIENT_DATA_FILENAME_TH_DE = "datat.bin"
  Public Const CLIENT_TEXT_FILENAME_DE_TH = "data.int"
  Public Const CLIENT_TEXT_FILENAME_TH_DE = "datat.int"


  Private Const DB_FILENAME As String = "db\dictionary.mdb"

  Friend WithEvents dsGermanThai1 As dsGermanThai
  Friend WithEvents odaClient As System.Data.OleDb.OleDbDataAdapter
  Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
  Friend WithEvents conMain As System.Data.OleDb.OleDbConnection
  ''' <summary>
  ''' Reads the dataset from data.ser or datat.ser through desDS; the database is not queried here.
  ''' </summary>
  Public Function getDS(ByVal dict As String) As System.Data.DataSet
    Return desDS(dict)
  End Function

  ''' <summary>
  ''' Name of the DataSet table that makeDS fills.
  ''' </summary>
  Public Shared Function getTableName() As String
    Return DS_QUERY_NAME_GERMAN_THAI
  End Function

  Private Sub makeDS(ByVal dict As String)
    ' Once dsGermanThai1 holds a dataset, whether from an earlier makeDS, from serDS or from
    ' desDS, the whole load is skipped and the file names are not switched, so a later call with
    ' another dict keeps the earlier data.
    If (dsGermanThai1 Is Nothing) Then
      If dict = "th-de" Then
        CLIENT_TEXT_FILENAME = CLIENT_TEXT_FILENAME_TH_DE
        SERVER_DATASET_FILENAME = SERVER_DATASET_FILENAME_TH_DE
      Else
        CLIENT_TEXT_FILENAME = CLIENT_TEXT_FILENAME_DE_TH
        SERVER_DATASET_FILENAME = SERVER_DATASET_FILENAME_DE_TH
      End If
      odaClient = New System.Data.OleDb.OleDbDataAdapter
      dsGermanThai1 = New dsGermanThai
      OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand
      conMain = New System.Data.OleDb.OleDbConnection
      conMain.ConnectionString = getTranslationDBConnectionString()

      Dim tableName As String = getTableName()
      ' CLIENT_TEXT_FILENAME was just set from dict, so this branch means dict is not "th-de":
      ' "all" gets QUERY_ALL_SERVER, "de-th" gets the German-Thai query, and "th-de" falls to the
      ' Thai-German query.
      If CLIENT_TEXT_FILENAME.Equals(CLIENT_TEXT_FILENAME_DE_TH) Then
        If dict = "all" Then
          OleDbSelectCommand1.CommandText = QUERY_ALL_SERVER
        Else
          OleDbSelectCommand1.CommandText = QUERY_GERMAN_THAI_SERVER
        End If
      Else
        OleDbSelectCommand1.CommandText = QUERY_THAI_GERMAN_SERVER
      End If

      OleDbSelectCommand1.Connection = Me.conMain
      odaClient.SelectCommand = Me.OleDbSelectCommand1
      ' The adapter opens the closed connection for the fill and closes it again, so conMain is
      ' not left open.
      odaClient.Fill(dsGermanThai1, tableName)
    End If
  End Sub


  Public Shared Function getTranslationDBConnectionString() As String
    ' Fills the empty Data Source placeholder with the application startup folder plus
    ' DB_FILENAME, giving Data Source=<startup folder>\db\dictionary.mdb.
    Return "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=;Persist Security Info=False;".Replace(";Data Source=;", ";Data Source=" & System.Windows.Forms.Application.StartupPath & "\" & DB_FILENAME & ";")
  End Function

  ' produce dataset and serialize it
  Private Sub serDS(ByVal dict As String, Optional ByVal ds As dsGermanThai = Nothing, Optional ByVal bb As Boolean = False)

    Dim path As String = CurrentPath

    ' A dataset passed in replaces the cached one; otherwise makeDS loads from the database, or
    ' keeps dsGermanThai1 unchanged if one is already cached.
    If Not (ds Is Nothing) Then
      dsGermanThai1 = ds
    Else
      makeDS(dict)
    End If

    Dim xdoc As New Xml.XmlDocument
    ' GetXml gives the data as XML without its schema; desDS reads it back into the typed
    ' dsGermanThai schema.
    xdoc.LoadXml(dsGermanThai1.GetXml)

    Dim ser As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
    Dim memoryStream As System.IO.Stream = New IO.MemoryStream
    ' leaveOpen True lets Close flush the last compressed block into memoryStream without closing
    ' it, so it can still be rewound and read.
    Dim gzipStream As New IO.Compression.GZipStream(memoryStream, IO.Compression.CompressionMode.Compress, True)

    ' Serializing a single String writes just the header record and one string record, the layout
    ' readSerializedString expects.
    ser.Serialize(gzipStream, xdoc.InnerXml)
    gzipStream.Close()

    ' bb picks the own-list names: dict "th-de" with bb False gives datat.ser, dict "de-th" or
    ' "all" with bb True gives dataM.ser. FileMode.Create overwrites an existing file.
    Dim file As System.IO.FileStream = System.IO.File.Open(System.IO.Path.Combine(path, IIf(bb, IIf(dict = "th-de", "datatM.ser", "dataM.ser"), IIf(dict = "th-de", "datat.ser", "data.ser"))), System.IO.FileMode.Create)

    memoryStream.Position = 0
    ' The upper bound is Length - 1, so the array holds exactly Length bytes.
    Dim bytes(CInt(memoryStream.Length - 1)) As Byte
    memoryStream.Read(bytes, 0, bytes.Length)

    file.Write(bytes, 0, bytes.Length)
    file.Close()

    memoryStream.Close()
    'end produce serialized dataset

  End Sub
  Private Shared bytes() As Byte

  ' deserialize dataset
  Private Function desDS(ByVal dict As String) As System.Data.DataSet

    Dim fileStream As System.IO.Stream = Nothing
    Dim gzipStream As IO.Compression.GZipStream = Nothing
    Try
      ' load and build the dataset for future scenarios
      ' The same names as serDS writes: "th-de" reads datat.ser, any other dict ("de-th", "all") data.ser.
      Dim dFile As String = IIf(dict = "th-de", "datat.ser", "data.ser")
      fileStream = System.IO.File.Open(System.IO.Path.Combine(CurrentPath, dFile), System.IO.FileMode.Open, System.IO.FileAccess.Read)
      ' Opened with leaveOpen True, so closing the gzip stream does not close fileStream; Finally
      ' closes both.
      gzipStream = New IO.Compression.GZipStream(fileStream, IO.Compression.CompressionMode.Decompress, True)
      dsGermanThai1 = New dsGermanThai
      ' The string is taken out by reading its records directly, without calling
      ' BinaryFormatter.Deserialize.
      Dim read As Xml.XmlReader = Xml.XmlReader.Create(New System.IO.StringReader(readSerializedString(gzipStream)))

      ' IgnoreSchema reads into the schema the typed dataset already has; data that does not fit
      ' that schema is dropped.
      dsGermanThai1.ReadXml(read, XmlReadMode.IgnoreSchema)

    Catch ex As System.IO.FileNotFoundException
      ' The new dataset is created only after File.Open succeeds, so on a missing file the method
      ' returns whatever dsGermanThai1 held before, Nothing on a first call.
      MessageBox.Show("File data.ser not found.")
    Catch ex As Exception
      Throw New Exception("error loading data.ser with '" & dict & "', " & vbCrLf & ex.Message)
    Finally
      ' Each close has its own Try so an error while closing neither skips the other close nor
      ' replaces the exception already on its way out.
      Try
        If Not (gzipStream Is Nothing) Then
          gzipStream.Close()
        End If
      Catch ex As Exception

      End Try
      Try
        If Not (fileStream Is Nothing) Then
          fileStream.Close()
        End If
      Catch ex As Exception

      End Try
      'close filestreams, also when reading fails
    End Try
    ' end load and build dataset

    Return dsGermanThai1

  End Function

  ' reads a single string written by BinaryFormatter (header record followed by a string record)
  Private Shared Function readSerializedString(ByVal stream As System.IO.Stream) As String
    ' Decodes the stream by hand: record type 0 is the header, whose four Int32 fields are
    ' skipped; record type 6 is the string record, whose Int32 object id is skipped; then
    ' BinaryReader.ReadString reads the length-prefixed UTF-8 text. Any other record type throws.
    Dim reader As New System.IO.BinaryReader(stream, System.Text.Encoding.UTF8)
    If reader.ReadByte() <> 0 Then
      Throw New System.Runtime.Serialization.SerializationException("Unexpected data format.")
    End If
    reader.ReadInt32()
    reader.ReadInt32()
    reader.ReadInt32()
    reader.ReadInt32()
    If reader.ReadByte() <> 6 Then
      Throw New System.Runtime.Serialization.SerializationException("Unexpected data format.")
    End If
    reader.ReadInt32()
    Return reader.ReadString()
  End Function

  ''' <summary>
  ''' Loads every client query row into rtbe in query order, reading columns by position, and
  ''' reports progress on status while it runs.
  ''' </summary>
  Public Sub writeData(ByVal dict As String, ByVal rtbe As IWordList, ByVal status As Label, ByVal textformat As TortaBex.Word.TEXTFORMAT_ENUM)

    ' open connection to all words
    ' read all words

    Dim DS As New DataSet

    odaClient = New System.Data.OleDb.OleDbDataAdapter
    conMain = New System.Data.OleDb.OleDbConnection
    OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand


    conMain.ConnectionString = getTranslationDBConnectionString()

    If dict = "de-th" Then
      ' Only the de-th and all queries sort by id; the th-de rows keep whatever order the query
      ' returns.
      OleDbSelectCommand1.CommandText = "select * from qryTblqryClientDistinct" & " order by id"
    ElseIf dict = "th-de" Then
      OleDbSelectCommand1.CommandText = "select * from qryTblqryClientThaiDistinct"
    Else
      OleDbSelectCommand1.CommandText = "select * from tblClientAll order by id"
    End If

    OleDbSelectCommand1.Connection = Me.conMain
    odaClient.SelectCommand = Me.OleDbSelectCommand1
    ' Fill without a table name creates one table, read below as Tables(0).
    odaClient.Fill(DS)
    Dim wordText As String = "", comment As String = "", wordType As String = "", linkedRefDescription As String = ""
    Dim linkedVal As String = ""
    Dim linkedRef As String = ""
    Dim linkedRefThai As String = ""
    Dim s As String = ""
    Dim idx As Integer = 0

    ' Each of these fields gets a value on every row in both branches, so none carries over from
    ' the row before.
    For Each rx As System.Data.DataRow In DS.Tables(0).Rows

      If dict = "de-th" Or dict = "all" Then
        ' & "" turns a DBNull cell into an empty string before the test, so null and empty cells
        ' both give "".
        If Not ((rx.Item(DS_COLUMN_IDX_GERMAN) & "") = "") Then
          wordText = rx.Item(DS_COLUMN_IDX_GERMAN)
        Else
          wordText = ""
        End If
      Else
        If Not ((rx.Item(DS_COLUMN_IDX_THAI) & "") = "") Then
          wordText = rx.Item(DS_COLUMN_IDX_THAI)
        Else
          wordText = ""
        End If
      End If

      ' Not (Not (x <> "")) is the same test as x <> "".
      If Not (Not ((rx.Item(DS_COLUMN_IDX_COMMENTS) & "") <> "")) Then
        comment = rx.Item(DS_COLUMN_IDX_COMMENTS)
      Else
        comment = ""
      End If

      If Not (Not ((rx.Item(DS_COLUMN_IDX_WORDTYPE) & "") <> "")) Then
        wordType = rx.Item(DS_COLUMN_IDX_WORDTYPE)
      Else
        wordType = ""
      End If

      If Not (Not ((rx.Item(DS_COLUMN_IDX_GERMAN_LINKED_WORDINPHRASE) & "") <> "")) Then
        linkedVal = rx.Item(DS_COLUMN_IDX_GERMAN_LINKED_WORDINPHRASE)
      Else
        linkedVal = ""
      End If

      ' The Thai linked reference and the description are read only when the German linked
      ' reference is not empty; otherwise all three are cleared.
      If Not (Not ((rx.Item(DS_COLUMN_IDX_GERMAN_LINKED_REFERENCE) & "") <> "")) Then
        linkedRef = rx.Item(DS_COLUMN_IDX_GERMAN_LINKED_REFERENCE)
        linkedRefThai = rx.Item(DS_COLUMN_IDX_THAI_LINKED_REFERENCE) & ""
        linkedRefDescription = rx.Item(DS_COLUMN_IDX_GERMAN_LINKED_REFERENCE_DESCRIPTION) & ""
      Else
        linkedRef = ""
        linkedRefThai = ""
        linkedRefDescription = ""
      End If
      Dim hasLinkedVal As Boolean = (linkedVal <> "")
      Dim hasLinkedRef As Boolean = (linkedRef <> "")
      If Not (hasLinkedVal) And hasLinkedRef Then
        s = " -> " & linkedRefDescription
      End If
      If (comment <> "") Then
        s = " (" & comment & ")"
      End If

      ' A wordType of "th" (in any case, through Option Compare Text) makes a Thai word; every
      ' other value, empty included, makes a German one.
      Dim word As New TortaBex.Word(IIf(wordType = "th", Word.LANGUAGE.Thai, Word.LANGUAGE.German), wordText, comment, wordType, linkedVal, linkedRef, linkedRefThai, linkedRefDescription, Word.SOURCE_TYPES.Undefined, -1)

      If (linkedRef = "Abbruch") Then
        word = word
      End If
      ' idx counts the words already inserted, so each word goes to the end and the list keeps the
      ' query order.
      rtbe.Data.insertWordAt(word, idx, True)

      idx += 1


      ' Updates every 100 rows: after the 100th row idx is 100 and the label shows "100 done".
      ' Refresh repaints it at once while the loop is still running.
      If ((idx Mod 100 = 0)) Then
        status.Text = idx & " done"
        status.Refresh()
      End If

    Next
    ' Runs once after all inserts, not after each word.
    rtbe.Data.RecalcWordFirstParts()

  End Sub


  Public Event Updating(ByVal msgId As Integer)

  ''' <summary>
  ''' Writes the list data to data.bin or datat.bin in CurrentPath, raising Updating at each stage,
  ''' and with inclTranslations also writes data.ser or datat.ser through serDS.
  ''' </summary>
  Public Sub serializeData(ByVal dict As String, ByVal rtbAllWords As IWordList, Optional ByVal inclTranslations As Boolean = False)

    Dim path As String = CurrentPath

    Try
      ' Errors here are swallowed; if the folder still does not exist, File.Open below throws
      ' instead.
      If Not Directory.Exists(path) Then
        Directory.CreateDirectory(path)
      End If
    Catch ex As Exception

    End Try


    Dim datafile As String = CLIENT_DATA_FILENAME_DE_TH

    If dict = "th-de" Then
      datafile = CLIENT_DATA_FILENAME_TH_DE
    End If
    ' The back reference to the list is cleared while the data is serialized and set again only
    ' after the file is written.
    rtbAllWords.Data.RTBExt = Nothing

    rtbAllWords.Data.prepareBeforeSerialize(inclTranslations)

    RaiseEvent Updating(TortaBex.Messages.INIT_BINARY_SERIAIL)

    Dim ser As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
    Dim memoryStream As System.IO.Stream = New MemoryStream
    Dim gzipStream As New Compression.GZipStream(memoryStream, Compression.CompressionMode.Compress, True)
    ' The whole object graph of rtbAllWords.Data goes into one compressed BinaryFormatter stream;
    ' deserializeData reads it back as IWordListData.
    ser.Serialize(gzipStream, rtbAllWords.Data)

    gzipStream.Close()
    RaiseEvent Updating(TortaBex.Messages.ENDED_BINARY_SERIAIL)

    Dim file As System.IO.FileStream = System.IO.File.Open(System.IO.Path.Combine(path, datafile), System.IO.FileMode.Create)


    memoryStream.Position = 0
    Dim bytes(CInt(memoryStream.Length - 1)) As Byte
    memoryStream.Read(bytes, 0, bytes.Length)


    file.Write(bytes, 0, bytes.Length)
    file.Close()

    memoryStream.Close()

    RaiseEvent Updating(TortaBex.Messages.PREPARE_DESERIALIZED)
    RaiseEvent Updating(TortaBex.Messages.DESERIALIZED)


    ' The back reference is restored before prepareAfterDeserialize, the same order
    ' deserializeData uses.
    rtbAllWords.Data.RTBExt = rtbAllWords
    rtbAllWords.Data.prepareAfterDeserialize(inclTranslations)
    RaiseEvent Updating(TortaBex.Messages.INIT_DICT_HISTORY)

    If inclTranslations Then
      ' serDS gets no dataset here, so it uses makeDS: the database, or dsGermanThai1 if one is
      ' already cached.
      serDS(dict)
    End If


  End Sub


  ''' <summary>
  ''' Writes the own list to dataM.bin or datatM.bin in CurrentPath, then writes dataM.ser or
  ''' datatM.ser through serDS. This method does not create the folder.
  ''' </summary>
  Public Sub serializeDataMyTalleVo(ByVal dict As String, ByVal rtbAllWords As IWordList, Optional ByVal inclTranslations As Boolean = False)

    Dim datafile As String = "dataM.bin"
    If dict = "th-de" Then
      datafile = "datatM.bin"
    End If

    rtbAllWords.Data.RTBExt = Nothing
    rtbAllWords.Data.prepareBeforeSerialize(inclTranslations)

    Dim ser As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
    Dim memoryStream As System.IO.Stream = New MemoryStream
    Dim gzipStream As New Compression.GZipStream(memoryStream, Compression.CompressionMode.Compress, True)
    ser.Serialize(gzipStream, rtbAllWords.Data)

    gzipStream.Close()
    Dim file As System.IO.FileStream = System.IO.File.Open(System.IO.Path.Combine(CurrentPath, datafile), System.IO.FileMode.Create)
    memoryStream.Position = 0
    Dim bytes(CInt(memoryStream.Length - 1)) As Byte
    memoryStream.Read(bytes, 0, bytes.Length)

    file.Write(bytes, 0, bytes.Length)
    file.Close()
    memoryStream.Close()

    rtbAllWords.Data.RTBExt = rtbAllWords
    rtbAllWords.Data.prepareAfterDeserialize(inclTranslations)

    ' Built after prepareAfterDeserialize has run, so it comes from the restored list.
    Dim dsAllWords As DataSet = rtbAllWords.Data.MakeWordListDataSet(inclTranslations, False)

    ' With inclTranslations the dataset built from the list is stored; without it serDS falls back
    ' to makeDS. bb True selects the M file names.
    serDS(dict, IIf(inclTranslations, dsAllWords, Nothing), True)

  End Sub

  ''' <summary>
  ''' The inverse of serializeData (inclTranslations False: data.bin / datat.bin) and of
  ''' serializeDataMyTalleVo (True: the own list dataM.bin / datatM.bin), read from CurrentPath.
  ''' A missing own list (first run) leaves rtbe as it is and returns False. True means the file
  ''' holds no IWordListData, that is data older than 3.0.0.
  ''' </summary>
  Public Function deserializeData(ByVal dict As String, ByVal rtbe As IWordList, ByVal inclTranslations As Boolean) As Boolean

    Dim datafile As String = IIf(inclTranslations, "dataM.bin", CLIENT_DATA_FILENAME_DE_TH)
    If dict = "th-de" Then
      datafile = IIf(inclTranslations, "datatM.bin", CLIENT_DATA_FILENAME_TH_DE)
    End If
    Dim path As String = System.IO.Path.Combine(CurrentPath, datafile)
    If inclTranslations AndAlso Not System.IO.File.Exists(path) Then Return False

    Dim ser As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
    Dim data As IWordListData
    ' The outer Using closes the file even if decompression or deserialization throws.
    Using fileStream As System.IO.Stream = System.IO.File.OpenRead(path)
      Using gzipStream As New Compression.GZipStream(fileStream, Compression.CompressionMode.Decompress)
        data = TryCast(ser.Deserialize(gzipStream), IWordListData)
      End Using
    End Using
    ' TryCast gives Nothing for any other object type, and rtbe is then left as it is.
    If data Is Nothing Then Return True

    ' The data is attached to rtbe and given its back reference before prepareAfterDeserialize
    ' runs, then the word first parts are recalculated, as writeData does after loading.
    rtbe.Data = data
    data.RTBExt = rtbe
    data.prepareAfterDeserialize(inclTranslations)
    data.RecalcWordFirstParts()
    Return False

  End Function


  ''' <summary>
  ''' Sets doStop and disposes the data behind rtb when rtb is set; the call on rtb is resolved at
  ''' run time.
  ''' </summary>
  Public Sub Dispose() Implements IDisposable.Dispose
    doStop = True
    If Not (rtb Is Nothing) Then
      rtb.data.Dispose()
    End If
  End Sub
End Class
