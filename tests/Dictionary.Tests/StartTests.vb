''' <summary>
''' The start of the dictionary (dictionary.vb: Load, runLoad, runLoad2) and its settings on close.
''' </summary>
Public Class StartTests
    Inherits DictionaryFormTest

    Public Sub New(home As TempHome)
        MyBase.New(home)
    End Sub

    <Fact>
    Public Sub StartShowsTheThaiGermanListOfTheDataFolder()
        Start()

        Dim words As String() = Texts(List("rtbAllWords"))
        Assert.Equal(76, words.Length)
        Assert.Equal("*baan", words(0))
        Assert.Contains("หมา", words)
        Assert.True(Member(Of Control)("ddInput").Enabled)
        Assert.StartsWith("76 ", Member(Of ToolStripItem)("stp2").Text)
    End Sub

    <Fact>
    Public Sub SettingsDeThStartTheGermanThaiList()
        SetDirection("de-th")

        Start()

        Dim words As String() = Texts(List("rtbAllWords"))
        Assert.Equal(73, words.Length)
        Assert.Equal("Auto", words(0))
    End Sub

    <Fact>
    Public Sub ClosingSavesSizePositionAndOptionsAndTheNextStartReadsThem()
        Start()
        form.Bounds = New Drawing.Rectangle(120, 80, 420, 680)
        Member(Of RadioButton)("rbLanguagesTh").Checked = True
        ' Closing also ends the reader; its exit program is not beside the test host, and the
        ' message about that is answered.
        Dim shown As List(Of Form) = WithDialogs(Sub(f) f.Close(), Sub() form.Close())
        Assert.All(shown, Sub(f) Assert.Contains("closeReadApplication", DialogText(f)))

        Dim xml As String = File.ReadAllText(SettingsFile)
        Assert.Contains("<wordType>th</wordType>", xml)
        Start()

        Assert.Equal(New Drawing.Rectangle(120, 80, 420, 680), form.Bounds)
        Assert.True(Member(Of RadioButton)("rbLanguagesTh").Checked)
    End Sub

    ''' <summary>Starts the form, closing each message it shows; returns them, and the errors that reach the window's thread.</summary>
    Private Function StartAnswering(errors As List(Of String)) As List(Of Form)
        Dim onError As Threading.ThreadExceptionEventHandler = Sub(o, e) errors.Add(e.Exception.Message)
        AddHandler Application.ThreadException, onError
        Try
            Return WithDialogs(Sub(f) f.Close(), Sub() Start())
        Finally
            RemoveHandler Application.ThreadException, onError
        End Try
    End Function

    <Fact>
    Public Sub DataFilesThatCannotBeCopiedEndTheStartWithAMessage()
        ' a first start: no data files in the data folder, and none beside the test host to copy
        For Each name As String In Directory.GetFiles(Path.GetDirectoryName(Config.getDataBinPath()))
            File.Delete(name)
        Next

        Dim errors As New List(Of String)
        Dim shown As List(Of Form) = StartAnswering(errors)

        Assert.Contains("The dictionary files could not be copied.", DialogText(shown(0)))
        Assert.Empty(errors)
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub AnOwnListOlderThan3IsRefusedAndTheWindowCloses()
        ' the own list of an older version holds no word list data
        Dim ownList As String = Path.Combine(TempHome.OwnListDir, "datatM.bin")
        Directory.CreateDirectory(TempHome.OwnListDir)
        Using zip As New IO.Compression.GZipStream(File.Create(ownList), IO.Compression.CompressionMode.Compress)
            Call New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Serialize(zip, New ArrayList())
        End Using
        Try
            Dim errors As New List(Of String)
            Dim shown As List(Of Form) = StartAnswering(errors)

            Assert.Contains("Upgrading an older Version than 3.0.0 is not possible.", DialogText(shown(0)))
            Assert.Empty(errors)
            Assert.True(form.IsDisposed)
        Finally
            File.Delete(ownList)
        End Try
    End Sub

End Class
