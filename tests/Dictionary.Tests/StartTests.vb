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

End Class
