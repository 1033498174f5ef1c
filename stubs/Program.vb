' Stand-in for the shop-floor client, which can't be had: with a data file, a unit's serial number
' and one or more task or form names, it loads the station store, runs the steps for the unit in
' order as one task group (or opens a screen), then prints how each step ended and the store.
Imports System.Reflection

Namespace StationHost

    Public Module Program

        Public Sub Main(ByVal args() As String)
            If args.Length < 3 Then
                Console.WriteLine("usage: StationHost <data file> <unit serial number> <task or form> [<task or form> ...]")
                Environment.ExitCode = 2
                Return
            End If
            StationStore.Load(args(0))
            For Each name As String In args.Skip(2)
                Dim form As Form = CreateForm(name)
                Dim subform As BaseForm.frmSubformBase = TryCast(form, BaseForm.frmSubformBase)
                If subform Is Nothing Then
                    Application.Run(form)
                    Console.WriteLine(name & ": closed")
                    Continue For
                End If
                StartStep(subform, name, FlexFlow.UnitMgr.GetUnit(args(1), "ANY", ""))
                If subform.Visible Then Application.Run(subform)
                Console.WriteLine(name & ": " & If(subform.Ending = "", "left open", subform.Ending))
                If subform.Ending = "task group reloaded" Then Exit For
            Next
            StationStore.Print(Console.Out)
        End Sub

        ''' <summary>The task's form, or the form of that name, from Assign.dll beside the host.</summary>
        Public Function CreateForm(ByVal name As String) As Form
            Dim task As FlexFlow.Task = Nothing
            Dim formName As String = If(StationStore.Tasks.TryGetValue(name, task), task.FormName, name)
            Dim assign As Assembly = Assembly.LoadFrom(IO.Path.Combine(IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location), "Assign.dll"))
            Return CType(Activator.CreateInstance(assign.GetType("Assign." & formName, True)), Form)
        End Function

        ''' <summary>
        ''' Hands the step the task's settings, the unit, the station's production order and, where the
        ''' task asks for one, the next generated number, then shows it.
        ''' </summary>
        Public Sub StartStep(ByVal subform As BaseForm.frmSubformBase, ByVal name As String, ByVal unit As FlexFlow.Unit)
            Dim task As FlexFlow.Task = Nothing
            If Not StationStore.Tasks.TryGetValue(name, task) Then task = New FlexFlow.Task With {.Name = name, .FormName = name}
            StationStore.CurrentTask = task
            subform.Task = task
            subform.Unit = unit
            subform.ProductionOrder = StationStore.ReadOrder(StationStore.StationOrder)
            If task.GeneratesSerialNumber AndAlso StationStore.GeneratedPool.Count > 0 Then
                subform.SerialNumber = New FlexFlow.SerialNumber With {.Value = StationStore.GeneratedPool(0)}
                subform.GeneratedSerialNumber = subform.SerialNumber.Value
                StationStore.GeneratedPool.RemoveAt(0)
            End If
            subform.ShowSubForm()
        End Sub

    End Module

End Namespace
