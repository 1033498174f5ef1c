Imports StationHost

''' <summary>
''' Checks the completion step: the plain variant counts the unit toward its order, and the Unit
''' variant, or a unit with no order, moves the unit to status 4. A refused run ends as task group
''' reloaded, while a failed earlier step still closes.
''' </summary>
Public Class frmCompleteUnitTests
    Inherits StationTest

    <Fact>
    Public Sub CompletePOCountsTheUnitToItsOrder()
        Assert.Equal("closed", RunStep("frmCompleteUnit", "U1001").Ending)

        ' PO-1001 starts at 3, so this unit raises it to 4, and the unit's status stays 1.
        Assert.Equal(4, StationStore.FindOrder("PO-1001").CompletedCount)
        Assert.Equal(1, Unit(1).StatusID)
    End Sub

    <Fact>
    Public Sub CompleteUnitOrAUnitWithoutOrderBecomesCompleted()
        Assert.Equal("closed", RunStep("CompleteUnit.Unit", "U1001").Ending)
        Assert.Equal(4, Unit(1).StatusID)

        Assert.Equal("closed", RunStep("frmCompleteUnit", "U1004").Ending)
        Assert.Equal(4, Unit(4).StatusID)
        ' U1004 has no order, so PO-1001 keeps its starting 3.
        Assert.Equal(3, StationStore.FindOrder("PO-1001").CompletedCount)
    End Sub

    <Fact>
    Public Sub InactiveOrderFailedStepOrNoUnitChangeNothing()
        ' The inactive order PO-3001 keeps its count of 5.
        Assert.Equal("task group reloaded", RunStep("frmCompleteUnit", "U1005").Ending)
        Assert.Contains("MESSAGE 1000019 ", Output)
        Assert.Equal(5, StationStore.FindOrder("PO-3001").CompletedCount)

        Assert.Equal("closed", RunStep("CompleteUnit.Failed", "U1001").Ending)
        Assert.Equal(1, Unit(1).StatusID)

        ' An unknown serial reloads the group here, whereas the assign step simply closes.
        Assert.Equal("task group reloaded", RunStep("frmCompleteUnit", "NOPE").Ending)
        Assert.Contains("MESSAGE 1000011 ", Output)
    End Sub

End Class
