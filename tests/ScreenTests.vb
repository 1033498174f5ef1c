Imports StationHost

Public Class frmAssignStateTests
    Inherits StationTest

    <Fact>
    Public Sub StateIsChangedBySerialNumber()
        Dim screen As frmAssignState = OpenScreen("frmAssignState")
        Enter(screen.txtSN, "U1001")
        ' The test expects the states in order of description, not of ID (10, 30, 40, 20), each
        ' shown as description, "-> " and ID.
        Assert.Equal({"Assembly-> 10", "Packing-> 30", "Shipping-> 40", "Test-> 20"}, screen.cboState.Items.Cast(Of String))
        Assert.Equal(0, screen.cboState.SelectedIndex)

        TypeInCombo(screen.cboState, "pa")
        Assert.Equal("Packing-> 30", screen.cboState.Text)
        ' Completing "pa" selects the added part of "Packing-> 30": start 2, length 12 − 2 = 10,
        ' which leaves "cking-> 30" selected.
        Assert.Equal("cking-> 30", screen.cboState.SelectedText)
        screen.txtComment.Text = "moved"
        PressEnter(screen.cboState)

        Assert.Equal(30, Unit(1).StateID)
        ' OLDSTATE is the 10 that U1001 had before the save, and the log must hold this one action
        ' only.
        Assert.Equal("UNT-StateChanged <STATECHANGED SERIALNUMBER=""U1001"" NEWSTATE=""30"" OLDSTATE=""10"" COMMENT=""moved"" />", StationStore.ActionLog.Single())
        Assert.Contains("MESSAGE Assign Unit State saved", Output)
        Assert.Equal("", screen.txtSN.Text)
    End Sub

    <Fact>
    Public Sub UnknownUnitOrStateIsRefused()
        Dim screen As frmAssignState = OpenScreen("frmAssignState")
        Assert.Equal("Unit Serial Number", screen.lblUSN.Text)

        Enter(screen.txtSN, "NOPE")
        ' An unknown serial number is reported with the typed number after the message, and the
        ' box is emptied.
        Assert.Contains("MESSAGE No Unit Found NOPE", Output)
        Assert.Equal("", screen.txtSN.Text)

        Enter(screen.txtSN, "U1001")
        screen.cboState.Text = "Nowhere"
        Click(screen, "cmdSave")
        Assert.Contains("MESSAGE Not a valid choice for U1001", Output)
        ' A refused state keeps the serial number so the operator can choose again, and the unit's
        ' state stays 10.
        Assert.Equal("U1001", screen.txtSN.Text)
        Assert.Equal(10, Unit(1).StateID)

        ' Leaving the combo matches its text exactly but without regard to case, so "test-> 20"
        ' selects the item "Test-> 20".
        screen.cboState.Text = "test-> 20"
        Raise(screen.cboState, "OnLeave", EventArgs.Empty)
        Assert.Equal("Test-> 20", screen.cboState.SelectedItem)

        Raise(screen.txtSN, "OnKeyPress", New KeyPressEventArgs("2"c))
        screen.txtSN.Text = "U1002"
        ' Changing the serial number and leaving the box empties the state list. The save after it
        ' is still expected to give unit 2 the state 20 chosen before.
        Raise(screen.txtSN, "OnLostFocus", EventArgs.Empty)
        Assert.Equal(0, screen.cboState.Items.Count)
        Click(screen, "cmdSave")
        Assert.Equal(20, Unit(2).StateID)

        Click(screen, "cmdClose")
        Assert.False(screen.Visible)
    End Sub

End Class

Public Class frmAssignStatusTests
    Inherits StationTest

    <Fact>
    Public Sub StatusIsChangedWithReasonAndComment()
        Dim screen As frmAssignStatus = OpenScreen("frmAssignStatus")
        ' "ho" completes to "Hold", and the reason list then holds that status's reasons.
        TypeInCombo(screen.cboStatus, "ho")
        Assert.Equal("Hold", screen.cboStatus.Text)
        Assert.Equal({"Missing part", "Quality check"}, screen.cboReason.Items.Cast(Of Object).Select(Function(r) r.ToString()))

        screen.txtSN.Text = "U1002"
        screen.cboReason.SelectedIndex = 1
        screen.txtComment.Text = "checked"
        Click(screen, "btnSave")

        ' Hold has status ID 2, and reason index 1 is "Quality check", the second reason listed
        ' above.
        Assert.Equal({"2", "Quality check", "checked"}, {Unit(2).StatusID.ToString(), Unit(2).Reason, Unit(2).Comment})
        ' NEWSTATUS and OLDSTATUS are written as descriptions, not IDs; OLDSTATUS is the Active
        ' status that U1002 had.
        Assert.Equal("UNT-StatusChanged <STATUSCHANGED SERIALNUMBER=""U1002"" NEWSTATUS=""Hold"" OLDSTATUS=""Active"" COMMENT=""checked"" />", StationStore.ActionLog.Single())
        Assert.Contains("MESSAGE Assign Unit Status saved", Output)
        Assert.Equal({"", "", ""}, {screen.txtSN.Text, screen.cboStatus.Text, screen.txtComment.Text})
        Assert.Equal(0, screen.cboReason.Items.Count)
    End Sub

    <Fact>
    Public Sub EnterMovesThroughTheForm()
        Dim screen As frmAssignStatus = OpenScreen("frmAssignStatus")
        PressEnter(screen.cboStatus)
        Assert.Same(screen.txtSN, screen.ActiveControl)
        PressEnter(screen.txtSN)
        Assert.Same(screen.cboReason, screen.ActiveControl)
        PressEnter(screen.cboReason)
        Assert.Same(screen.txtComment, screen.ActiveControl)
        PressEnter(screen.txtComment)
        Assert.Equal("btnSave", screen.ActiveControl.Name)
    End Sub

    <Fact>
    Public Sub BadInputIsRefused()
        Dim screen As frmAssignStatus = OpenScreen("frmAssignStatus")
        screen.cboStatus.Text = "Nowhere"
        screen.txtSN.Text = "U1002"
        Click(screen, "btnSave")
        ' Only the code is checked; the message text read from the station data follows it.
        Assert.Contains("MESSAGE 1000036 ", Output)

        TypeInCombo(screen.cboStatus, "act")
        screen.txtSN.Text = "NOPE"
        Click(screen, "btnSave")
        Assert.Contains("MESSAGE 1000043 No unit has the serial number NOPE", Output)

        screen.txtSN.Text = "U1002"
        Click(screen, "btnSave")
        Assert.Contains("MESSAGE 1000129 A reason is needed for U1002", Output)

        ' A serial number of only a space is dropped with no new message and no logged action, and
        ' unit 2's status stays 1.
        Dim shown As String = Output
        screen.txtSN.Text = " "
        Click(screen, "btnSave")
        Assert.Equal(shown, Output)
        Assert.Empty(StationStore.ActionLog)
        Assert.Equal(1, Unit(2).StatusID)
    End Sub

    <Fact>
    Public Sub WithoutEnforcedReasonNoReasonIsNeeded()
        ' The setting is changed before the screen opens. With it set to "False", a save without a
        ' reason goes through, giving unit 2 status 3 and an empty reason.
        StationStore.StationSettings("EnforcedReason") = "False"
        Dim screen As frmAssignStatus = OpenScreen("frmAssignStatus")
        TypeInCombo(screen.cboStatus, "scr")
        screen.txtSN.Text = "U1002"
        Click(screen, "btnSave")

        Assert.Equal({"3", ""}, {Unit(2).StatusID.ToString(), Unit(2).Reason})
    End Sub

End Class
