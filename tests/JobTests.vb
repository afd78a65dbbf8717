Imports Safety_Scoreboard_For_Multiple_Locations
Imports Safety_Scoreboard_For_Multiple_Locations.My

''' <summary>
''' One test for each job of the program, run on the started program.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub Start_ShowsBothWindowsWithOptionsAndLocationsLoaded()
        OnUi(Sub()
                 Assert.True(Scoreboard.Visible)
                 Assert.True(Controller.Visible)
                 Assert.False(MyProject.Forms.frmSplash.Visible)
                 Assert.Equal(Keys.B, SBOptions("Buzzer"))
                 Assert.NotNull(SBLocations)
             End Sub)
    End Sub

End Class
