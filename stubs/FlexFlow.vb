' Stand-in for the client's FlexFlow API assembly, which can't be had: only the members that
' Assign calls, working on the in-memory station store (StationStore.vb) instead of a database.
' What a manager hands out is a copy, as a row read from a database is: the managers change the
' store, not objects read before.
Imports FFSystem
Imports StationHost

Namespace FlexFlow

    Public Class Part
        Public Property PartNumber As String
    End Class

    Public Class UnitState
        Public Property ID As Integer
        Public Property Description As String
    End Class

    Public Class UnitStateCollection
        Inherits List(Of UnitState)

        Public Overloads Sub Sort(ByVal ascending As Boolean)
            Sort(Function(a, b) If(ascending, 1, -1) * String.Compare(a.Description, b.Description, StringComparison.OrdinalIgnoreCase))
        End Sub
    End Class

    Public Class UnitStatusReason
        Public Property Description As String

        Public Overrides Function ToString() As String
            Return Description
        End Function
    End Class

    Public Class UnitStatusReasonCollection
        Inherits List(Of UnitStatusReason)
    End Class

    Public Class UnitStatus
        Public Property ID As Integer
        Public Property Description As String
        Public ReadOnly Property Reasons As New UnitStatusReasonCollection

        Public Overrides Function ToString() As String
            Return Description
        End Function
    End Class

    Public Class UnitStatusCollection
        Inherits List(Of UnitStatus)
    End Class

    Public Class ProductionOrderStatus
        Public Property Description As String
    End Class

    Public Class ProductionOrder
        Public Property Number As String
        Public Property Part As Part
        Public Property Status As ProductionOrderStatus
        Public Property Priority As Integer
        Public Property StartedCount As Integer
        Public Property CompletedCount As Integer

        Friend Function Copy() As ProductionOrder
            Return CType(MemberwiseClone(), ProductionOrder)
        End Function
    End Class

    Public Class Unit
        Public Property ID As Integer
        ''' <summary>The unit's first serial number.</summary>
        Public Property SerialNumber As String
        Public Property Part As Part
        Public Property ProductionOrder As ProductionOrder
        Public Property UnitState As UnitState
        Public Property Status As UnitStatus
    End Class

    ''' <summary>A number taken from the station's pool of generated serial numbers.</summary>
    Public Class SerialNumber
        Public Property Value As String

        ''' <summary>Gives the number back to the pool, to be handed out next.</summary>
        Public Sub ReuseSerialNumber()
            StationStore.GeneratedPool.Insert(0, Value)
        End Sub
    End Class

    Public Class SettingsCollection
        Inherits List(Of SettingsCollection.Setting)

        Public Class Setting
            Public Property Name As String
            Public Property Value As String
        End Class
    End Class

    ''' <summary>A task of the station: the form it shows, its settings and its custom data.</summary>
    Public Class Task
        Public Property Name As String
        Public Property FormName As String
        ''' <summary>True where the host hands the step the next number of the generated pool.</summary>
        Public Property GeneratesSerialNumber As Boolean
        Public ReadOnly Property Settings As New SettingsCollection
        Public ReadOnly Property CustomData As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>The first value of the setting, Nothing when the task has none.</summary>
        Public Function GetSetting(ByVal name As String) As String
            Dim values As SettingsCollection = GetSettingCollection(name)
            Return If(values.Count = 0, Nothing, values(0).Value)
        End Function

        Public Function GetSettingCollection(ByVal name As String) As SettingsCollection
            Dim values As New SettingsCollection
            values.AddRange(Settings.Where(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase)))
            Return values
        End Function
    End Class

    Public Class SimpleXMLBuilder
        Private ReadOnly m_Attributes As New List(Of XAttribute)

        Public Property MainTag As String

        Public Sub AddAttribute(ByVal name As String, ByVal value As String)
            m_Attributes.Add(New XAttribute(name, If(value, "")))
        End Sub

        Public Overrides Function ToString() As String
            Return New XElement(MainTag, m_Attributes).ToString()
        End Function
    End Class

    Public NotInheritable Class UnitMgr

        ''' <summary>The unit that carries the serial number, of any type with "ANY"; Nothing when none.</summary>
        Public Shared Function GetUnit(ByVal serialNumber As String, ByVal serialNumberType As String, ByVal partNumber As String) As Unit
            Dim record As UnitRecord = StationStore.FindUnit(serialNumber, serialNumberType)
            Return If(record Is Nothing, Nothing, StationStore.ReadUnit(record))
        End Function

        ''' <summary>The unit's serial number of the type, "" when it has none.</summary>
        Public Shared Function GetSerialNumber(ByVal unit As Unit, ByVal serialNumberType As String) As String
            Dim number As UnitSerialNumber = StationStore.RecordOf(unit).SerialNumbers.Find(Function(s) String.Equals(s.Type, serialNumberType, StringComparison.OrdinalIgnoreCase))
            Return If(number Is Nothing, "", number.Value)
        End Function

        Public Shared Sub AddSerialNumber(ByVal unit As Unit, ByVal serialNumber As String, ByVal serialNumberType As String)
            Dim owner As UnitRecord = StationStore.FindUnit(serialNumber, "ANY")
            If owner IsNot Nothing AndAlso owner.ID <> unit.ID Then
                Throw New FFException("Serial number " & serialNumber & " is carried by another unit")
            End If
            StationStore.RecordOf(unit).SerialNumbers.Add(New UnitSerialNumber With {.Type = serialNumberType, .Value = serialNumber})
        End Sub

        Public Shared Function GetAllUnitStates(ByVal unit As Unit) As UnitStateCollection
            Dim states As New UnitStateCollection
            states.AddRange(StationStore.States)
            Return states
        End Function

        Public Shared Sub ChangeUnitState(ByVal unit As Unit, ByVal state As UnitState)
            StationStore.RecordOf(unit).StateID = state.ID
        End Sub

        Public Shared Function GetAllUnitStatuses() As UnitStatusCollection
            Dim statuses As New UnitStatusCollection
            statuses.AddRange(StationStore.Statuses)
            Return statuses
        End Function

        ''' <summary>The reasons for taking the status; the station data holds only active ones.</summary>
        Public Shared Function GetReasonByNextUnitStatus(ByVal statusID As Integer, ByVal activeOnly As Boolean) As UnitStatusReasonCollection
            Dim reasons As New UnitStatusReasonCollection
            reasons.AddRange(StationStore.Statuses.Find(Function(s) s.ID = statusID).Reasons)
            Return reasons
        End Function

        Public Shared Sub ChangeUnitStatus(ByVal unit As Unit, ByVal statusDescription As String, ByVal reason As String, ByVal comment As String)
            Dim status As UnitStatus = StationStore.Statuses.Find(Function(s) String.Equals(s.Description, statusDescription, StringComparison.OrdinalIgnoreCase))
            If status Is Nothing Then Throw New FFException("Unknown unit status " & statusDescription)
            Dim record As UnitRecord = StationStore.RecordOf(unit)
            record.StatusID = status.ID
            record.Reason = reason
            record.Comment = comment
        End Sub
    End Class

    Public NotInheritable Class ProductionOrderMgr

        Public Shared Sub IncrementPOCompleteCount(ByVal unit As Unit)
            Dim order As ProductionOrder = StationStore.FindOrder(StationStore.RecordOf(unit).OrderNumber)
            If order Is Nothing Then Throw New FFException("The unit has no production order")
            order.CompletedCount += 1
        End Sub

        ''' <summary>The active order of highest priority, Nothing when none is active.</summary>
        Public Shared Function GetProdOrderWithHighestPriority() As ProductionOrder
            Dim order As ProductionOrder = StationStore.Orders.Where(Function(o) o.Status.Description.ToUpper = "ACTIVE").OrderByDescending(Function(o) o.Priority).FirstOrDefault()
            Return If(order Is Nothing, Nothing, order.Copy())
        End Function

        ''' <summary>Moves the unit to the order and its part, remembering the part it had.</summary>
        Public Shared Sub ResetPoAndUpgradePartNumber(ByVal unit As Unit, ByVal order As ProductionOrder, ByVal decrementOldPO As Boolean)
            Dim record As UnitRecord = StationStore.RecordOf(unit)
            LeaveOrder(record, decrementOldPO)
            record.PreviousPartNumber = record.PartNumber
            record.PartNumber = order.Part.PartNumber
            record.OrderNumber = order.Number
        End Sub

        ''' <summary>Gives the unit back its earlier part and moves it to the order, Nothing taking it off its order.</summary>
        Public Shared Sub ResetPoAndDowngradePartNumber(ByVal unit As Unit, ByVal order As ProductionOrder, ByVal decrementOldPO As Boolean)
            Dim record As UnitRecord = StationStore.RecordOf(unit)
            LeaveOrder(record, decrementOldPO)
            If record.PreviousPartNumber IsNot Nothing Then
                record.PartNumber = record.PreviousPartNumber
                record.PreviousPartNumber = Nothing
            End If
            record.OrderNumber = If(order Is Nothing, Nothing, order.Number)
        End Sub

        Private Shared Sub LeaveOrder(ByVal record As UnitRecord, ByVal decrementOldPO As Boolean)
            Dim oldOrder As ProductionOrder = StationStore.FindOrder(record.OrderNumber)
            If decrementOldPO AndAlso oldOrder IsNot Nothing Then oldOrder.StartedCount -= 1
        End Sub
    End Class

    Public NotInheritable Class ConfigurationMgr

        Public Shared Function GetLabelTextFromCode(ByVal code As Integer) As String
            If Not StationStore.Labels.ContainsKey(code) Then Throw New FFException("Unknown label code " & code)
            Return StationStore.Labels(code)
        End Function

        Public Shared Function GetMessageFromCode(ByVal code As Integer) As String
            If Not StationStore.Messages.ContainsKey(code) Then Throw New FFException("Unknown message code " & code)
            Return StationStore.Messages(code)
        End Function

        ''' <summary>The station's setting, Nothing when it has none.</summary>
        Public Shared Function GetStationConfigSetting(ByVal name As String) As String
            Dim value As String = Nothing
            StationStore.StationSettings.TryGetValue(name, value)
            Return value
        End Function
    End Class

    Public NotInheritable Class UtilityMgr

        ''' <summary>The running task's custom data of that name, Nothing when absent.</summary>
        Public Shared Function GetCustomData(ByVal name As String) As Object
            Dim value As String = Nothing
            If StationStore.CurrentTask IsNot Nothing Then StationStore.CurrentTask.CustomData.TryGetValue(name, value)
            Return value
        End Function
    End Class

    Public NotInheritable Class FlexFlowMgr

        ''' <summary>Appends the action's name and XML to the store's action log.</summary>
        Public Shared Sub LogAction(ByVal actionName As String, ByVal xml As SimpleXMLBuilder, ByVal transaction As Object)
            StationStore.ActionLog.Add(actionName & " " & xml.ToString())
        End Sub
    End Class

End Namespace
