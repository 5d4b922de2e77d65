''' <summary>
''' The Projector in its own process, driven by the live-room stand-in as the room's page would,
''' with the capture engine stand-in as its engine.
''' </summary>
Public Class ProgramTests

    ''' <summary>
    ''' Two bad launch parameters are tried: a missing one, and one with four "~!" fields where
    ''' Program.LAUNCH has six. Each must bring up the "Error" box. closesAfterTheErrorBox also
    ''' requires exit code 0 once that box is closed.
    ''' </summary>
    <Theory>
    <InlineData("")>
    <InlineData("x~!7~!live~!127.0.0.1")>
    Public Sub AMissingOrShortLaunchParameterShowsCouldNotConnect(ByVal param As String)
        Using projector As New Program("Projector.exe", param)
            Assert.True(projector.closesAfterTheErrorBox())
        End Using
    End Sub

    <Fact>
    Public Sub NoRoomAnswerWithinTenSecondsShowsCouldNotConnectAndCloses()
        ' Projector.exe runs here without the live room, so no settings call ever reaches it.
        Using projector As New Program("Projector.exe", Program.LAUNCH)
            ' The test expects no "Error" box during the first seven seconds and then one within
            ' the next eight, which brackets the ten-second wait for the room.
            Assert.Equal(IntPtr.Zero, Program.waitForWindow("Error", 7000))
            Assert.True(projector.closesAfterTheErrorBox())
        End Using
    End Sub

    <Fact>
    Public Sub RoomSettingsPlaceTheWindowAndAnAttendeeProjectsThePrimaryScreen()
        Using room As New Program("LiveRoom.exe", Program.LAUNCH)
            ' Turning " True 80 " into " False 80 " makes the engine start with no projectMonitor_
            ' call. Its start line then ends in 1 and the primary screen's corner plus one in each
            ' coordinate, for example 1;1;1 for a screen at 0,0.
            room.calls(Program.PROJECTION_SETTINGS, Program.ROOM_SETTINGS.Replace(" True 80 ", " False 80 "))
            Dim window As IntPtr = Program.waitForWindow("Math-Projector", 5000)
            ' Waiting after the title shows up gives the window time to be moved to its place
            ' before it is measured.
            Threading.Thread.Sleep(500)
            Dim rect As ProjectionTools.RECT2
            Tools.GetWindowRect(window, rect)
            ' 200 and 150 are the thirteenth and fourteenth values of the room settings.
            Assert.Equal({200, 150}, {rect.left, rect.top})
            Dim primary As Rectangle = Screen.PrimaryScreen.Bounds
            Dim start As String = Engine.waitFor("start ")
            Assert.Equal("0;1;1;1;0;5900;5901;1234;1;" & (primary.X + 1) & ";" & (primary.Y + 1), Engine.fieldsAfterHandles(start))
        End Using
    End Sub

    <Fact>
    Public Sub ProjectingTheDesktopThenAMonitorRestartsTheEngineWithTheNewArea()
        Using room As New Program("LiveRoom.exe", Program.LAUNCH)
            ' "wait 500" holds the page thread so that both settings calls are handled before
            ' projecting. Projecting -1 is expected to give kind 3 with -1.
            room.calls(Program.PROJECTION_SETTINGS, Program.ROOM_SETTINGS, "wait 500", "projectMonitor_ -1")
            Assert.Equal("0;1;1;1;0;5900;5901;1234;3;-1", Engine.fieldsAfterHandles(Engine.waitFor("start ")))
            ' Emptying the log makes the next waitFor find the restart's start line rather than
            ' the first one.
            IO.File.Delete(Engine.logFile)
            room.calls("projectionStarted_", "projectMonitor_ 2")
            ' "message 16" is the WM_CLOSE the engine logs, so the old engine is closed before the
            ' new start. This test needs a second screen.
            Assert.NotNull(Engine.waitFor("message 16"))
            Dim second As Rectangle = Screen.AllScreens(1).Bounds
            Assert.Equal("0;1;1;1;0;5900;5901;1234;1;" & (second.X + 1) & ";" & (second.Y + 1), Engine.fieldsAfterHandles(Engine.waitFor("start ")))
        End Using
    End Sub

    <Fact>
    Public Sub StoppingFromThePageClosesTheEngineAndEndingTheRoomClosesTheProjector()
        Using room As New Program("LiveRoom.exe", Program.LAUNCH)
            room.calls(Program.PROJECTION_SETTINGS, Program.ROOM_SETTINGS, "wait 500", "projectMonitor_ -1")
            Assert.NotNull(Engine.waitFor("start "))
            room.calls("projectionStarted_", "stopProjection_ 7 me")
            Assert.NotNull(Engine.waitFor("message 16"))
            room.calls("endRoom_")
            ' endRoom_ must end the whole process, live room included, within eight seconds.
            Assert.True(room.exited(8000))
            ' The live room prints "threw" for any call that raised an exception, so none of the
            ' calls may fail.
            Assert.DoesNotContain("threw", room.printed())
        End Using
    End Sub

    <Fact>
    Public Sub AWindowFromTheListIsProjectedByItsHandle()
        Using notes As New Form With {.Text = "Notes", .StartPosition = FormStartPosition.Manual, .Bounds = New Rectangle(300, 300, 300, 200)},
              room As New Program("LiveRoom.exe", Program.LAUNCH)
            notes.Show()
            Session.pump(300)
            room.calls(Program.PROJECTION_SETTINGS, Program.ROOM_SETTINGS, "wait 500", "projectApplication_ " & notes.Handle.ToString())
            ' The handle travels as decimal text, and CallByName converts it to the method's
            ' argument type. The window case gets ten seconds.
            Assert.Equal("0;0;1;1;0;5900;5901;1234;0;" & notes.Handle.ToString(), Engine.fieldsAfterHandles(Engine.waitFor("start ", 10000)))
        End Using
    End Sub
End Class
