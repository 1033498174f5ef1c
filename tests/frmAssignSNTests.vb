Imports StationHost

''' <summary>
''' Checks the serial-number assignment step against station data that StationTest reloads before
''' each test, so every test starts with three numbers in the generated pool. Each test runs a task
''' variant for a unit and then reads that unit's numbers through Numbers and the shared pool. Some
''' variants close at once, while Typed and Rule2 leave a visible prompt that the test drives by
''' typing, pressing Enter or clicking Reset.
''' </summary>
Public Class frmAssignSNTests
    Inherits StationTest

    <Fact>
    Public Sub GeneratedNumberIsAttachedWithoutAPrompt()
        Dim subform = RunStep("frmAssignSN", "U1001")

        Assert.Equal("closed", subform.Ending)
        Assert.Equal("USN U1001, MAC MAC10001", Numbers(1))
        ' The first pool entry, MAC10001, went to the unit, so two of the three remain.
        Assert.Equal({"MAC10002", "MAC10003"}, StationStore.GeneratedPool)
    End Sub

    <Fact>
    Public Sub TypedNumberMustFitAPatternAndBeFree()
        Dim prompt As frmAssignSN = RunStep("AssignSN.Typed", "U1001")
        Assert.True(prompt.Visible)
        Assert.Equal({"U1001", "PN-100", "MAC"}, {prompt.lblCurrentSN.Text, prompt.lblCurrentPart.Text, prompt.lblNewSN.Text})

        ' A value that fits no pattern is refused, and the box is emptied for another scan.
        Enter(prompt.txtSerialNumber, "bad1")
        Assert.Contains("MESSAGE 1000038 ", Output)
        Assert.Equal("", prompt.txtSerialNumber.Text)

        ' This differs only in case from unit 2's MAC00002 and is still refused, so the search for
        ' a carrier ignores case.
        Enter(prompt.txtSerialNumber, "mac00002")
        Assert.Contains("MESSAGE Serial number mac00002 is carried by another unit", Output)
        Assert.Equal("USN U1001", Numbers(1))

        prompt.txtSerialNumber.Text = "zz"
        Click(prompt, "cmdReset")
        Assert.Equal("", prompt.txtSerialNumber.Text)

        ' The accepted value is stored exactly as typed, lower case included.
        Enter(prompt.txtSerialNumber, "ab-1234")
        Assert.Equal("closed", prompt.Ending)
        Assert.Equal("USN U1001, MAC ab-1234", Numbers(1))
    End Sub

    <Fact>
    Public Sub Rule1KeepsANumberTheUnitHas()
        Assert.Equal("closed", RunStep("AssignSN.Rule1", "U1002").Ending)
        Assert.Equal("USN U1002, MAC MAC00002", Numbers(2))
        ' The unit already had MAC00002, so nothing was drawn from the pool.
        Assert.Equal({"MAC10001", "MAC10002", "MAC10003"}, StationStore.GeneratedPool)

        RunStep("AssignSN.Rule1.NoReuse", "U1002")
        ' This variant draws from the pool even though the unit has a number.
        Assert.Equal({"MAC10002", "MAC10003"}, StationStore.GeneratedPool)

        RunStep("AssignSN.Rule1", "U1001")
        ' MAC10001 was used just above, so the next free entry is MAC10002.
        Assert.Equal("USN U1001, MAC MAC10002", Numbers(1))
    End Sub

    <Fact>
    Public Sub Rule2ConfirmsTheNumberTheUnitHas()
        Dim prompt As frmAssignSN = RunStep("AssignSN.Rule2", "U1002")
        Assert.True(prompt.Visible)
        Assert.Equal(3, StationStore.GeneratedPool.Count)

        Enter(prompt.txtSerialNumber, "MAC99999")
        Assert.Contains("MESSAGE 1103138 The serial number is not the unit's MAC99999 <> MAC00002", Output)
        Enter(prompt.txtSerialNumber, "mac00002")
        Assert.Equal("closed", prompt.Ending)
        Assert.Equal("USN U1002, MAC MAC00002", Numbers(2))

        ' A unit with no number gets no prompt and takes MAC10001 from the pool.
        Assert.Equal("closed", RunStep("AssignSN.Rule2", "U1001").Ending)
        Assert.Equal("USN U1001, MAC MAC10001", Numbers(1))
    End Sub

    <Fact>
    Public Sub FailedEarlierStepOrNoUnitAssignsNothing()
        Assert.Equal("closed", RunStep("AssignSN.Failed", "U1001").Ending)
        Assert.Equal("USN U1001", Numbers(1))

        ' An unknown serial still ends as closed and only logs a message.
        Assert.Equal("closed", RunStep("frmAssignSN", "NOPE").Ending)
        Assert.Contains("MESSAGE 1000021 ", Output)
    End Sub

End Class
