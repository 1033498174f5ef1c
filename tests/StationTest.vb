Imports System.Reflection
Imports FlexFlow
Imports StationHost

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Loads the shipped station data afresh for each test, opens forms as the host does, and keeps
''' the lines the error form writes.
''' </summary>
Public MustInherit Class StationTest
    Implements IDisposable

    Private ReadOnly m_Output As New IO.StringWriter
    Private ReadOnly m_StandardOutput As IO.TextWriter = Console.Out
    Private ReadOnly m_Forms As New List(Of Form)

    Protected Sub New()
        StationStore.Load(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(StationTest).Assembly.Location), "station.xml"))
        Console.SetOut(m_Output)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Console.SetOut(m_StandardOutput)
        m_Forms.ForEach(Sub(f) f.Dispose())
    End Sub

    Protected ReadOnly Property Output As String
        Get
            Return m_Output.ToString()
        End Get
    End Property

    ''' <summary>Runs the task's step for the unit as the host does.</summary>
    Protected Function RunStep(ByVal task As String, ByVal serialNumber As String) As BaseForm.frmSubformBase
        Dim subform As BaseForm.frmSubformBase = Program.CreateForm(task)
        m_Forms.Add(subform)
        Program.StartStep(subform, task, UnitMgr.GetUnit(serialNumber, "ANY", ""))
        Return subform
    End Function

    Protected Function OpenScreen(ByVal name As String) As Form
        Dim screen As Form = Program.CreateForm(name)
        m_Forms.Add(screen)
        screen.Show()
        Return screen
    End Function

    Protected Shared Function Unit(ByVal id As Integer) As UnitRecord
        Return StationStore.Units.Find(Function(u) u.ID = id)
    End Function

    Protected Shared Function Numbers(ByVal id As Integer) As String
        Return String.Join(", ", Unit(id).SerialNumbers.Select(Function(s) s.Type & " " & s.Value))
    End Function

    ''' <summary>Raises a control's event through its On method, as a key or click would.</summary>
    Protected Shared Sub Raise(ByVal ctl As Control, ByVal onMethod As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(onMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {e})
    End Sub

    Protected Shared Sub PressEnter(ByVal ctl As Control)
        Raise(ctl, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
    End Sub

    ''' <summary>Types the text into the box and presses Enter.</summary>
    Protected Shared Sub Enter(ByVal ctl As Control, ByVal text As String)
        ctl.Text = text
        PressEnter(ctl)
    End Sub

    ''' <summary>Types the text into the combo, the last key raising KeyUp.</summary>
    Protected Shared Sub TypeInCombo(ByVal cbo As ComboBox, ByVal text As String)
        cbo.Text = text
        Raise(cbo, "OnKeyUp", New KeyEventArgs(Keys.A))
    End Sub

    Protected Shared Sub Click(ByVal form As Form, ByVal button As String)
        Raise(form.Controls.Find(button, True)(0), "OnClick", EventArgs.Empty)
    End Sub

End Class
