Imports System.Xml
Imports Safety_Scoreboard_For_Multiple_Locations

''' <summary>
''' The rules of the locations and their file, which the jobs rest on.
''' </summary>
Public Class LocationRuleTests

    ''' <summary>
    ''' Two locations are built: the first fills every field and the second leaves picture and near
    ''' misses empty, so copies can show which fields are kept.
    ''' </summary>
    Private Shared Function Sample() As LocationList
        Dim Locations As New LocationList

        Locations.Add(New Location With {.Name = "North Yard", .Picture = "north.png", .Days = "12", .NearMisses = "3"})
        Locations.Add(New Location With {.Name = "South Plant", .Picture = "", .Days = "4", .NearMisses = ""})
        Return Locations
    End Function

    ''' <summary>
    ''' The text is parsed as UTF-8. FromXMLStream's result is not checked here, so a partial list
    ''' comes back as it was read.
    ''' </summary>
    Private Shared Function Read(ByVal Xml As String) As LocationList
        Dim Locations As New LocationList

        Locations.FromXMLStream(New IO.MemoryStream(Text.Encoding.UTF8.GetBytes(Xml)))
        Return Locations
    End Function

    <Fact>
    Public Sub CountersAreWrittenOnlyWithIncludeData_AndCopiesAreNewLocations()
        Dim Original As LocationList = Sample()
        ' Clone without an argument keeps the picture but blanks the counters, while Clone(True)
        ' keeps the counters too.
        Dim LayoutOnly As LocationList = Original.Clone()
        Dim WithData As LocationList = Original.Clone(True)

        Assert.Equal("north.png", LayoutOnly(1).Picture)
        Assert.Equal("", LayoutOnly(1).Days)
        Assert.Equal("", LayoutOnly(1).NearMisses)
        Assert.Equal("12", WithData(1).Days)
        Assert.Equal("3", WithData(1).NearMisses)
        Assert.NotSame(Original(1), WithData(1))
        ' Copying an empty list in with True leaves WithData empty while Original still has 2, so
        ' the clone shares no list with it.
        WithData.Copy(New LocationList, True)
        Assert.Equal(0, WithData.Count)
        Assert.Equal(2, Original.Count)
    End Sub

    <Fact>
    Public Sub UnknownElementsAreSkippedWhole()
        ' Laid out as the program writes its files.
        Dim Locations As LocationList = Read(String.Join(vbLf, "<Locations>", " <Location>", "  <Name>A</Name>",
                                                         "  <Extra>", "   <Name>Inner</Name>", "  </Extra>", "  <Days>5</Days>",
                                                         " </Location>", " <Location>", "  <Name>B</Name>", " </Location>", "</Locations>"))

        ' The Name inside Extra must not replace A, and Days after Extra is still read. The whole
        ' unknown element is skipped and reading goes on after it.
        Assert.Equal(2, Locations.Count)
        Assert.Equal("A", Locations(1).Name)
        Assert.Equal("5", Locations(1).Days)
        Assert.Equal("B", Locations(2).Name)
        Assert.Equal("", Locations(2).Days)
    End Sub

    <Fact>
    Public Sub MalformedXmlKeepsWhatWasRead_AndOtherInputAddsNothing()
        Dim Locations As New LocationList
        ' The second Name closes with a misspelt tag, so parsing fails after the first location is
        ' already complete.
        Dim Broken As String = "<Locations><Location><Name>A</Name></Location><Location><Name>B</Nme></Location></Locations>"

        Assert.False(Locations.FromXMLStream(New IO.MemoryStream(Text.Encoding.UTF8.GetBytes(Broken))))
        Assert.Equal(1, Locations.Count)
        Assert.Equal("A", Locations(1).Name)
        ' A root other than Locations yields no locations, even with Location elements inside it.
        Assert.Equal(0, Read("<Sites><Location><Name>A</Name></Location></Sites>").Count)
    End Sub

    <Fact>
    Public Sub IndexesOutsideTheListGiveNothingAndRemoveNothing()
        Dim Locations As LocationList = Sample()

        ' The list runs from 1 to Count, so 0 and 3 lie outside it and give Nothing.
        Assert.Null(Locations(0))
        Assert.Null(Locations(3))
        Locations.Remove(3)
        Assert.Equal(2, Locations.Count)
        Locations.Remove(1)
        Assert.Equal("South Plant", Locations(1).Name)
    End Sub

    <Fact>
    Public Sub TheLocationsFileIsWrittenIntoANewFolderAndReadBack()
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        ' The program's own default path is joined with "\".
        Dim Path As String = Folder & "\New Folder\Default.locations"

        ' Neither the random folder nor New Folder exists yet. The save is expected to create both
        ' and return True.
        Assert.True(SaveLocationsToFile(Path, Sample(), True))
        Dim Loaded As LocationList = LoadLocationsFromFile(Path)
        Assert.Equal(2, Loaded.Count)
        Assert.Equal("12", Loaded(1).Days)
        Assert.Equal("north.png", Loaded(1).Picture)
    End Sub

    <Fact>
    Public Sub AMissingOrUnreadableFileLoadsAsNothing_AndAFailedSaveIsFalse()
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        Dim Broken As String = IO.Path.Combine(Folder, "Broken.locations")

        IO.Directory.CreateDirectory(Folder)
        IO.File.WriteAllText(Broken, "<Locations><Location><Name>A</Location>")
        ' Unlike FromXMLStream, which keeps a partial list, loading a missing or broken file
        ' returns Nothing.
        Assert.Null(LoadLocationsFromFile(IO.Path.Combine(Folder, "Missing.locations")))
        Assert.Null(LoadLocationsFromFile(Broken))
        ' Saving to a path that is an existing folder is expected to return False rather than
        ' throw.
        Assert.False(SaveLocationsToFile(Folder, Sample(), True))
    End Sub

    <Fact>
    Public Sub TheIncrementTimeIsTodayAtTheStoredSeconds()
        ' 66600 seconds is 18.5 hours, which gives 18:30 today, and 0 gives midnight today.
        Assert.Equal(Date.Today.AddHours(18).AddMinutes(30), GetIncrementDaysTimeAsDateTime("66600"))
        Assert.Equal(Date.Today, GetIncrementDaysTimeAsDateTime("0"))
    End Sub

End Class
