Imports Rtf

''' <summary>
''' The rules the jobs rest on: the editor refuses duplicate rows and rows without the German
''' word, and MyTalleVoSettings marks a direction NOTDONE once a data file's date moved.
''' </summary>
Public Class MyTalleVoRuleTests
    Inherits MyTalleVoTest

    <Fact>
    Public Sub DuplicateRowIsRefusedAndNotSaved()
        Start()
        AddWords({"Giraffe", "ยีราฟ", "yiiraaf"})

        WithDialogs(Sub() Mtv.OpenEditDialog(-1),
                    Sub(ed)
                        Enter(ed, "Giraffe", "ยีราฟ", "yiiraaf")
                        Click(ed, "btnSave")
                    End Sub)

        Assert.Equal({Res.GetString("ErrWordAlreadyExists")}, Messages)
        Assert.Equal({"Giraffe|yiiraaf|de", "*yiiraaf|Giraffe|tt", "ยีราฟ|yiiraaf|th"}, Entries(Own))
    End Sub

    <Fact>
    Public Sub WordWithoutGermanIsMarkedAndBlocksSaving()
        Start()
        AddWords({"Giraffe", "ยีราฟ", "yiiraaf"})
        Dim rowError As String = Nothing

        WithDialogs(Sub() Mtv.OpenEditDialog(0),
                    Sub(ed)
                        Enter(ed, "", "ยีราฟ", "yiiraaf")
                        ' leaving the row commits it
                        DirectCast(Binding(ed).Current, DataRowView).EndEdit()
                        rowError = Table(ed)(0).RowError
                        Click(ed, "btnSave")
                        Click(ed, "btnCancel")
                    End Sub, "Yes")

        Assert.Equal(Res.GetString("ErrMissingWord"), rowError)
        ' Save refuses, Cancel asks before the change is dropped
        Assert.Equal({Res.GetString("NotSaved"), Res.GetString("UnsavedData")}, Messages)
        Assert.NotNull(Find(Own, "Giraffe"))
        Assert.NotNull(Find(AllWords, "Giraffe"))
    End Sub

    <Fact>
    Public Sub DirectionIsDoneWhileBothFilesKeepTheirStoredDates()
        Dim dataDate As New Date(2024, 3, 1, 12, 0, 0)
        Dim ownDate As New Date(2024, 3, 2, 8, 30, 0)
        Dim stored As New MyTalleVoSettings("de-th", dataDate, ownDate)
        stored.de_th_databinDate = dataDate
        stored.de_th_myTalleVoDatabinDate = ownDate
        stored.th_de_Status = MyTalleVoSettings.StatusEnum.DONE
        stored.Save()

        ' up to two seconds apart counts as the same file
        Assert.Equal(MyTalleVoSettings.StatusEnum.DONE, New MyTalleVoSettings("de-th", dataDate.AddSeconds(2), ownDate.AddSeconds(-2)).de_th_Status)
        Assert.Equal(MyTalleVoSettings.StatusEnum.NOTDONE, New MyTalleVoSettings("de-th", dataDate.AddSeconds(3), ownDate).de_th_Status)
        Assert.Equal(MyTalleVoSettings.StatusEnum.NOTDONE, New MyTalleVoSettings("de-th", dataDate, ownDate.AddSeconds(-3)).de_th_Status)
        ' each direction keeps its own status
        Assert.Equal(MyTalleVoSettings.StatusEnum.DONE, New MyTalleVoSettings("de-th", dataDate, ownDate).th_de_Status)
    End Sub

End Class
