''' <summary>
''' Each class drives one sample form against a loopback tag server built through Harness. The
''' server starts first, so its port is already in TAG_SERVER_PORT when the form's link goes online.
''' Each test then shows the form, clicks buttons, pumps the UI thread with WaitFor until an
''' expected text appears, and reads box text back. Stopping the server mid-test checks how the form
''' behaves once the link drops. Tags gives each tag its number times three, so T05 is expected to
''' show 15.
''' </summary>
Public Class Sample01Tests

    <Fact>
    Public Sub ShowsEachMonitoredValueOrErrorAndTheLinkState()
        ' T07 is left out of T00 to T31, so its box must show Error! while the others show three
        ' times their number. The T31 box reading 93 is the signal that the values have arrived.
        Dim started = Server(Tags(0, 31).Where(Function(line) Not line.StartsWith("U01.F01.T07=")).ToArray())
        Using form As New sample01.Form1()
            form.Show()
            WaitFor(Function() Box(form, "txtValue31") = "93", "the values")
            Assert.Equal("True", Box(form, "txtState"))
            Assert.Equal("15", Box(form, "txtValue5"))
            Assert.Equal("Error!", Box(form, "txtValue7"))
            ' Setting the absent T07 on the running server must still reach its box, as 8.
            started.Set("U01.F01.T07", "8")
            WaitFor(Function() Box(form, "txtValue7") = "8", "a typed value")
            started.Stop()
            WaitFor(Function() Box(form, "txtState") = "False", "the link to drop")
        End Using
    End Sub

End Class

Public Class Sample02Tests

    <Fact>
    Public Sub ShowsT01AndReadsEachTagFromItsSource()
        Dim started = Server(Tags(1, 4))
        Using form As New sample02.Form1()
            form.Show()
            ' Nothing has been monitored yet: the client cache has no T02.
            Click(form, "btnRead2")
            ' No value has been monitored yet, so this read fails with the message instead of a
            ' value.
            Assert.Equal("No value of U01.F01.T02 read by monitoring yet", Box(form, "txtError"))
            WaitFor(Function() Box(form, "txtRead1") = "3", "T01 through ValueChanged")
            Click(form, "btnRead2")
            Click(form, "btnRead3")
            Click(form, "btnRead4")
            ' Once monitoring has run, each button reads its own tag: T02, T03 and T04 give 6, 9
            ' and 12.
            Assert.Equal({"6", "9", "12"}, {Box(form, "txtRead2"), Box(form, "txtRead3"), Box(form, "txtRead4")})
            started.Stop()
            WaitFor(Function() Box(form, "txtState") = "False", "the link to drop")
            Click(form, "btnRead4")
            ' Once the link is down, a read reports that it is not online.
            Assert.Equal("Not online: no link to the tag server", Box(form, "txtError"))
        End Using
    End Sub

End Class

Public Class Sample03Tests

    <Fact>
    Public Sub WritesTheFourBoxesAndShowsEachResult()
        Dim started = Server(Tags(1, 3))
        Using form As New sample03.Form1()
            form.Show()
            For i = 0 To 3
                form.Controls("txtWrite" & i).Text = "4" & i
            Next
            Click(form, "btnWrite")
            ' The server holds only T01 to T03, so the fourth box fails. Box 2's text of 42
            ' reaches T03, and it reads back as the Double 42.0.
            Assert.Equal({"Success!", "Success!", "Success!", "Error!"}, Enumerable.Range(0, 4).Select(Function(i) Box(form, "lblResult" & i)).ToArray())
            Dim link = CType(form.Controls("AxIPLink1"), AxIPLINKLib5.AxIPLink)
            Dim value As Object = Nothing
            Assert.True(link.ReadVal("U01.F01.T03", value, 2))
            Assert.Equal(42.0, value)
            started.Stop()
            Click(form, "btnWrite")
            ' With the server stopped, every write fails.
            Assert.Equal({"Error!", "Error!", "Error!", "Error!"}, Enumerable.Range(0, 4).Select(Function(i) Box(form, "lblResult" & i)).ToArray())
        End Using
    End Sub

End Class

Public Class Sample04Tests

    <Fact>
    Public Sub ReadsAndWritesTheBlockTag()
        ' One tag holds the 32 comma-separated numbers 1 to 32, so txtValue31 should read 32 and
        ' txtValue0 should read 1.
        Dim started = Server("U01.F01.T01=" & String.Join(",", Enumerable.Range(1, 32)))
        Using form As New Sample04.Form1()
            form.Show()
            ' The boxes still hold their placeholder: Write says so and writes nothing.
            Assert.True(ClickShowsMessage(form, "btnWrite"))
            Click(form, "btnRead")
            Assert.Equal("32", Box(form, "txtValue31"))
            For i = 0 To 31
                ' Box i gets i+0.5, and the boxes are cleared before the read, so 31.5 and 0.5 can
                ' only come back from the server.
                form.Controls("txtValue" & i).Text = (i + 0.5).ToString()
            Next
            Click(form, "btnWrite")
            For i = 0 To 31
                form.Controls("txtValue" & i).Text = ""
            Next
            Click(form, "btnRead")
            Assert.Equal("31.5", Box(form, "txtValue31"))
            Assert.Equal("0.5", Box(form, "txtValue0"))
        End Using
        started.Stop()
    End Sub

    <Fact>
    Public Sub AMissingBlockTagShowsErrorInEveryBoxAndAFailedWriteAMessage()
        ' Only T02 exists, so the block tag T01 is unknown to the server.
        Dim started = Server("U01.F01.T02=1")
        Using form As New Sample04.Form1()
            form.Show()
            Click(form, "btnRead")
            Assert.True(Enumerable.Range(0, 32).All(Function(i) Box(form, "txtValue" & i) = "Error!"))
            For i = 0 To 31
                form.Controls("txtValue" & i).Text = "1"
            Next
            Assert.True(ClickShowsMessage(form, "btnWrite"))
            Dim engine = CType(form.Controls("AxEng1"), AxFAENGINELib5.AxEng)
            ' The engine keeps the failed write's reason, which names the missing tag.
            Assert.Equal("unknown tag U01.F01.T01", engine.ErrMessage)
        End Using
        started.Stop()
    End Sub

End Class

Public Class Sample05Tests

    <Fact>
    Public Sub EachFormMonitorsItsTenTags()
        ' Each form gets its own ten tags: frmForm2 watches T10 to T19, so its boxes run from 30
        ' to 57.
        Dim started = Server(Tags(0, 9).Concat(Tags(10, 19)).Concat(Tags(20, 29)).ToArray())
        Using main As New sample05.frmFormMain()
            main.Show()
            Click(main, "btnForm1")
            Click(main, "btnForm2")
            Click(main, "btnForm3")
            Dim forms = Application.OpenForms.Cast(Of Form)().Where(Function(open) open IsNot main).ToArray()
            ' OpenForms keeps the order in which the forms were opened.
            Assert.Equal({"frmForm1", "frmForm2", "frmForm3"}, forms.Select(Function(open) open.Name).ToArray())
            ' "Value" is the placeholder text, and a box stays on it until its tag's value
            ' arrives.
            WaitFor(Function() forms.All(Function(open) Box(open, "txtValue9") <> "Value"), "the values")
            Assert.Equal({"0", "30", "60"}, forms.Select(Function(open) Box(open, "txtValue0")).ToArray())
            Assert.Equal({"27", "57", "87"}, forms.Select(Function(open) Box(open, "txtValue9")).ToArray())
            Assert.True(forms.All(Function(open) Box(open, "txtState") = "True"))
            For Each open In forms
                open.Close()
            Next
        End Using
        started.Stop()
    End Sub

End Class

Public Class Sample06Tests

    <Fact>
    Public Sub ShowsRedundancyStatesAndSwapsServersWhileTheLinkIsDown()
        ' StateMain 3 shows as Running and StateSub 9 shows as Unidentified.
        Dim started = Server("U01.F01.T01=5", "//Redundancy/StateMain=3", "//Redundancy/StateSub=9")
        Using form As New sample06.Form1()
            form.Show()
            WaitFor(Function() Box(form, "lblSubState") = "Unidentified", "the redundancy states")
            Assert.Equal({"True", "Running"}, {Box(form, "lblIPLinkState"), Box(form, "lblMainState")})
            Click(form, "btnRead")
            Assert.Equal("5", Box(form, "txtReadValue"))

            started.Stop()
            Dim link = CType(form.Controls("AxIPLink1"), AxIPLINKLib5.AxIPLink)
            ' While the link is down, the form keeps swapping NetworkParam between the standby and
            ' primary addresses.
            WaitFor(Function() link.NetworkParam = "192.168.1.2, 3000, 1000, 3, 5", "the swap to the standby server")
            Assert.Equal({"False", "No State"}, {Box(form, "lblIPLinkState"), Box(form, "lblMainState")})
            WaitFor(Function() link.NetworkParam = "192.168.1.1, 3000, 1000, 3, 5", "the swap back to the primary")

            ' Restart reuses the old port, so the link the form keeps dialing can reconnect.
            ' States 1 and 2 show as Abnormal and Waiting.
            started = Restart("U01.F01.T01=5", "//Redundancy/StateMain=1", "//Redundancy/StateSub=2")
            WaitFor(Function() Box(form, "lblSubState") = "Waiting", "the link to come back")
            Assert.Equal({"True", "Abnormal"}, {Box(form, "lblIPLinkState"), Box(form, "lblMainState")})
        End Using
        ' started now refers to the restarted server, so this stops that one.
        started.Stop()
    End Sub

End Class
