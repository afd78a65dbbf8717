''' <summary>
''' The program's shared state and the helpers that the forms share: the options, the locations,
''' the registration object, and the locations file.
''' </summary>
Friend Module modScoreboard

    Friend SBOptions As New GALRARIX.Options.OptionStore
    Friend SBLocations As LocationList
    Friend ShowCreatedBy As Boolean
    Friend MyReg As New MD.Registration.RegMain

    ''' <summary>
    ''' The tab that frmOptions opens on.
    ''' </summary>
    Friend Enum OptionsActiveTab
        Normal
        Locations
    End Enum

    ''' <summary>
    ''' The "SaveWindowState" option, stored as a CheckState number, as a Boolean.
    ''' </summary>
    Friend Function SaveWindowState() As Boolean
        Return CBool(SBOptions.Text("SaveWindowState"))
    End Function

    ''' <summary>
    ''' Reads a locations file. Returns Nothing when the file is missing or cannot be read as a
    ''' list of locations.
    ''' </summary>
    Friend Function LoadLocationsFromFile(ByVal Path As String) As LocationList
        Dim TheLocations As New LocationList
        Dim TheStream As IO.Stream

        Try
            TheStream = IO.File.OpenRead(Path)
            Try
                If Not TheLocations.FromXMLStream(TheStream) Then Return Nothing
            Finally
                TheStream.Close()
            End Try
        Catch ex As Exception
            Return Nothing
        End Try

        Return TheLocations
    End Function

    ''' <summary>
    ''' Writes a locations file, creating its folder when it does not exist yet. Returns False on
    ''' failure.
    ''' </summary>
    Friend Function SaveLocationsToFile(ByVal Path As String, ByVal Locations As LocationList, ByVal IncludeData As Boolean) As Boolean
        Dim TheStream As IO.Stream

        Try
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Path))
            TheStream = IO.File.Create(Path)
            Try
                Locations.ToXMLStream(TheStream, IncludeData)
            Finally
                TheStream.Close()
            End Try
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Today at the time of day stored by frmOptions as whole seconds after midnight.
    ''' </summary>
    Friend Function GetIncrementDaysTimeAsDateTime(ByVal Text As String) As Date
        Return Date.Today.AddSeconds(CDbl(Text))
    End Function

End Module
