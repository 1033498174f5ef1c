' Stand-in for the client's subform base, which can't be had: a station step that the host shows
' for the unit being processed, with the header, button panel and Reset button the steps use.
Namespace BaseForm

    Public Class frmSubformBase
        Inherits Form

        Protected WithEvents lblHeader As Label
        Protected WithEvents pnlButton As Panel
        Protected WithEvents cmdReset As Button

        Public Property Task As FlexFlow.Task
        Public Property Unit As FlexFlow.Unit
        Public Property ProductionOrder As FlexFlow.ProductionOrder
        ''' <summary>The number generated for this step, with GeneratedSerialNumber its text.</summary>
        Public Property SerialNumber As FlexFlow.SerialNumber
        Public Property GeneratedSerialNumber As String
        ''' <summary>How the step ended, for the host: "closed", "task group reloaded", or "" while open.</summary>
        Public Property Ending As String = ""

        Public Sub New()
            lblHeader = New Label With {.Dock = DockStyle.Top, .Height = 24}
            cmdReset = New Button With {.Text = "Reset", .Dock = DockStyle.Right}
            pnlButton = New Panel With {.Dock = DockStyle.Bottom, .Height = 24}
            pnlButton.Controls.Add(cmdReset)
            Controls.Add(pnlButton)
            Controls.Add(lblHeader)
        End Sub

        ''' <summary>Shows the step to the operator.</summary>
        Public Overridable Sub ShowSubForm()
            Show()
        End Sub

        ''' <summary>The step is done and the host goes on with the next one.</summary>
        Public Overridable Sub CloseSubForm()
            Ending = "closed"
            Close()
        End Sub

        ''' <summary>The step is aborted and the host ends the task group.</summary>
        Public Overridable Sub ReloadDefaultTaskGroup()
            Ending = "task group reloaded"
            Close()
        End Sub
    End Class

End Namespace
