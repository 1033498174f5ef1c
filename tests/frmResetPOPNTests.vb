Imports StationHost

''' <summary>
''' Checks the step that moves a unit between part and order: the plain variant moves it to PN-200
''' on PO-2001 and updates the started counts, Down restores PN-100 with no order, and any other
''' value is refused. The tests change the store directly to cover a missing station order and an
''' empty order list.
''' </summary>
Public Class frmResetPOPNTests
    Inherits StationTest

    <Fact>
    Public Sub UpMovesTheUnitToTheStationOrder()
        Assert.Equal("closed", RunStep("frmResetPOPN", "U1001").Ending)

        Assert.Equal({"PN-200", "PO-2001"}, {Unit(1).PartNumber, Unit(1).OrderNumber})
        ' The unit leaves PO-1001, so its started count drops from 10 to 9.
        Assert.Equal(9, StationStore.FindOrder("PO-1001").StartedCount)
    End Sub

    <Fact>
    Public Sub UpWithoutAnOldOrderOrAStationOrder()
        RunStep("frmResetPOPN", "U1004")
        Assert.Equal({"PN-200", "PO-2001"}, {Unit(4).PartNumber, Unit(4).OrderNumber})
        ' U1004 had no earlier order, so no count is taken back, and only the count the move adds
        ' changes.
        Assert.Equal({10, 4, 5}, StationStore.Orders.Select(Function(o) o.StartedCount))

        StationStore.StationOrder = Nothing
        ' Even with no station order set, the unit still ends on PN-200 and PO-2001.
        Assert.Equal("closed", RunStep("frmResetPOPN", "U1001").Ending)
        Assert.Equal({"PN-200", "PO-2001"}, {Unit(1).PartNumber, Unit(1).OrderNumber})

        StationStore.Orders.Clear()
        ' With no orders at all the move is refused, and the unit keeps PO-1001.
        Assert.Equal("task group reloaded", RunStep("frmResetPOPN", "U1002").Ending)
        Assert.Contains("MESSAGE 1000049 ", Output)
        Assert.Equal("PO-1001", Unit(2).OrderNumber)
    End Sub

    <Fact>
    Public Sub DownGivesBackTheEarlierPart()
        Assert.Equal("closed", RunStep("ResetPOPN.Down", "U1003").Ending)

        Assert.Equal({"PN-100", Nothing}, {Unit(3).PartNumber, Unit(3).OrderNumber})
        ' Moving U1003 back takes one off PO-2001, leaving 3.
        Assert.Equal(3, StationStore.FindOrder("PO-2001").StartedCount)
    End Sub

    <Fact>
    Public Sub AnotherValueOrNoUnitIsRefused()
        RunStep("ResetPOPN.Other", "U1001")
        Assert.Contains("MESSAGE 1000065 ", Output)
        Assert.Equal("PN-100", Unit(1).PartNumber)

        Assert.Equal("task group reloaded", RunStep("frmResetPOPN", "NOPE").Ending)
        Assert.Contains("MESSAGE 1000048 ", Output)
    End Sub

End Class
