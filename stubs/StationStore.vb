' Stand-in for the station's database, which can't be had: an in-memory store filled from a data
' file such as station.xml beside this file.
Imports FlexFlow

Namespace StationHost

    Public Class UnitSerialNumber
        Public Property Type As String
        Public Property Value As String
    End Class

    ''' <summary>A unit's row in the store.</summary>
    Public Class UnitRecord
        Public Property ID As Integer
        Public ReadOnly Property SerialNumbers As New List(Of UnitSerialNumber)
        Public Property PartNumber As String
        Public Property PreviousPartNumber As String
        Public Property OrderNumber As String
        Public Property StateID As Integer
        Public Property StatusID As Integer
        Public Property Reason As String = ""
        Public Property Comment As String = ""
    End Class

    Public NotInheritable Class StationStore
        Public Shared Parts As List(Of Part)
        Public Shared States As List(Of UnitState)
        Public Shared Statuses As List(Of UnitStatus)
        Public Shared Orders As List(Of ProductionOrder)
        Public Shared Units As List(Of UnitRecord)
        Public Shared Labels As Dictionary(Of Integer, String)
        Public Shared Messages As Dictionary(Of Integer, String)
        Public Shared StationSettings As Dictionary(Of String, String)
        ''' <summary>The number of the production order the station runs, Nothing when none.</summary>
        Public Shared StationOrder As String
        Public Shared Tasks As Dictionary(Of String, Task)
        ''' <summary>The task the host is running, whose custom data UtilityMgr reads.</summary>
        Public Shared CurrentTask As Task
        Public Shared GeneratedPool As List(Of String)
        Public Shared ActionLog As List(Of String)

        Public Shared Sub Load(ByVal path As String)
            Dim root As XElement = XDocument.Load(path).Root
            StationOrder = root.@productionOrder
            StationSettings = root.<setting>.ToDictionary(Function(e) e.@name, Function(e) e.@value, StringComparer.OrdinalIgnoreCase)
            Labels = root.<labels>.<label>.ToDictionary(Function(e) CInt(e.@code), Function(e) e.Value)
            Messages = root.<messages>.<message>.ToDictionary(Function(e) CInt(e.@code), Function(e) e.Value)
            Parts = (From e In root.<parts>.<part> Select New Part With {.PartNumber = e.@number}).ToList()
            States = (From e In root.<states>.<state> Select New UnitState With {.ID = CInt(e.@id), .Description = e.@description}).ToList()
            Statuses = New List(Of UnitStatus)
            For Each e As XElement In root.<statuses>.<status>
                Dim status As New UnitStatus With {.ID = CInt(e.@id), .Description = e.@description}
                status.Reasons.AddRange(From r In e.<reason> Select New UnitStatusReason With {.Description = r.@description})
                Statuses.Add(status)
            Next
            Orders = (From e In root.<orders>.<order> Select New ProductionOrder With {
                .Number = e.@number, .Part = FindPart(e.@part), .Status = New ProductionOrderStatus With {.Description = e.@status},
                .Priority = CInt(e.@priority), .StartedCount = CInt(e.@started), .CompletedCount = CInt(e.@completed)}).ToList()
            Units = New List(Of UnitRecord)
            For Each e As XElement In root.<units>.<unit>
                Dim record As New UnitRecord With {.ID = CInt(e.@id), .PartNumber = e.@part, .PreviousPartNumber = e.@previousPart,
                    .OrderNumber = e.@order, .StateID = CInt(e.@state), .StatusID = CInt(e.@status)}
                record.SerialNumbers.AddRange(From s In e.<serialNumber> Select New UnitSerialNumber With {.Type = s.@type, .Value = s.@value})
                Units.Add(record)
            Next
            Tasks = New Dictionary(Of String, Task)(StringComparer.OrdinalIgnoreCase)
            For Each e As XElement In root.<tasks>.<task>
                Dim task As New Task With {.Name = e.@name, .FormName = If(e.@form, e.@name), .GeneratesSerialNumber = (e.@generateSerialNumber = "true")}
                task.Settings.AddRange(From s In e.<setting> Select New SettingsCollection.Setting With {.Name = s.@name, .Value = s.@value})
                For Each c As XElement In e.<customData>
                    task.CustomData(c.@name) = c.@value
                Next
                Tasks.Add(task.Name, task)
            Next
            CurrentTask = Nothing
            GeneratedPool = root.<generated>.<serialNumber>.Select(Function(e) e.Value).ToList()
            ActionLog = New List(Of String)
        End Sub

        ''' <summary>The unit that carries the serial number of the type, any type with "ANY".</summary>
        Public Shared Function FindUnit(ByVal serialNumber As String, ByVal serialNumberType As String) As UnitRecord
            Return Units.Find(Function(u) u.SerialNumbers.Exists(Function(s) String.Equals(s.Value, serialNumber, StringComparison.OrdinalIgnoreCase) _
                AndAlso (serialNumberType = "ANY" OrElse String.Equals(s.Type, serialNumberType, StringComparison.OrdinalIgnoreCase))))
        End Function

        Public Shared Function RecordOf(ByVal unit As Unit) As UnitRecord
            Return Units.Find(Function(u) u.ID = unit.ID)
        End Function

        Public Shared Function ReadUnit(ByVal record As UnitRecord) As Unit
            Return New Unit With {.ID = record.ID, .SerialNumber = record.SerialNumbers(0).Value, .Part = FindPart(record.PartNumber),
                .ProductionOrder = ReadOrder(record.OrderNumber), .UnitState = States.Find(Function(s) s.ID = record.StateID),
                .Status = Statuses.Find(Function(s) s.ID = record.StatusID)}
        End Function

        Public Shared Function FindPart(ByVal partNumber As String) As Part
            Return Parts.Find(Function(p) p.PartNumber = partNumber)
        End Function

        ''' <summary>The order's row itself, Nothing when there is none of that number.</summary>
        Public Shared Function FindOrder(ByVal number As String) As ProductionOrder
            Return Orders.Find(Function(o) o.Number = number)
        End Function

        ''' <summary>A copy of the order, as read from the database.</summary>
        Public Shared Function ReadOrder(ByVal number As String) As ProductionOrder
            Dim order As ProductionOrder = FindOrder(number)
            Return If(order Is Nothing, Nothing, order.Copy())
        End Function

        Public Shared Sub Print(ByVal writer As IO.TextWriter)
            For Each u As UnitRecord In Units
                writer.WriteLine("unit {0}: {1}; part {2}; order {3}; state {4}; status {5}; reason {6}; comment {7}", u.ID,
                    String.Join(", ", u.SerialNumbers.Select(Function(s) s.Type & " " & s.Value)), u.PartNumber, u.OrderNumber,
                    States.Find(Function(s) s.ID = u.StateID).Description, Statuses.Find(Function(s) s.ID = u.StatusID).Description, u.Reason, u.Comment)
            Next
            For Each o As ProductionOrder In Orders
                writer.WriteLine("order {0}: part {1}, {2}, priority {3}, started {4}, completed {5}", o.Number, o.Part.PartNumber, o.Status.Description, o.Priority, o.StartedCount, o.CompletedCount)
            Next
            writer.WriteLine("generated pool: " & String.Join(", ", GeneratedPool))
            For Each action As String In ActionLog
                writer.WriteLine("action " & action)
            Next
        End Sub
    End Class

End Namespace
