' Completes the current unit when this sub form is shown. ShowSubForm clears the fields, reads the
' task's complete-unit setting, and checks the PROCESSWHENPASS and Result custom data. Then it
' either closes at once or calls CompleteToPO. CompleteToPO marks the unit Completed or raises its
' production order's complete count, depending on the setting. It closes the form on success and
' reloads the default task group on the handled failures.
Imports FlexFlow.ffInterfaces

Public Class frmCompleteUnit

    Private m_ErrorForm As IFFErrorMessageForm = ErrorMessage_Form.ErrorMessageFormLoader.GetErrorMessageForm
    Private m_Process As String
    Private m_CompleteUnit As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub DisposeObject()
        Try
            m_Process = ""
            m_CompleteUnit = ""
        Catch ex As FFSystem.FFException
            m_ErrorForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_ErrorForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub

    Public Overrides Sub ShowSubForm()
        DisposeObject()
        GetGlobalSetting()
        ' When PROCESSWHENPASS is absent it is treated as "FALSE", so completion runs without
        ' looking at Result.
        m_Process = CStr(FlexFlow.UtilityMgr.GetCustomData("PROCESSWHENPASS"))
        If m_Process Is Nothing Then
            m_Process = "FALSE"
        End If

        If m_Process.ToUpper Like "TRUE" Then
            Dim value As String
            value = CStr(FlexFlow.UtilityMgr.GetCustomData("Result"))
            If Not value Is Nothing Then
                ' Only a Result of "FALSE", when the PROCESSWHENPASS flag is "TRUE", skips
                ' completion. A missing Result still completes the unit.
                If value.ToUpper Like "FALSE" Then
                    Me.CloseSubForm()
                    Return
                Else
                    Me.CompleteToPO()
                End If
            Else
                Me.CompleteToPO()
            End If
        Else
            Me.CompleteToPO()
        End If


    End Sub
    Private Sub GetGlobalSetting()
        Try
            ' Upper-casing lets CompleteToPO match the setting regardless of its case. If the read
            ' fails, the error is reported and the value stays "", so CompleteToPO changes nothing
            ' but still closes the form.
            m_CompleteUnit = UCase(Me.Task.GetSetting(COMPLETEUNIT))
        Catch ex As FFSystem.FFException
            m_ErrorForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_ErrorForm.RaiseError(ex, "", "")
        End Try
    End Sub
    Private Sub CompleteToPO()
        Try
            If Not Me.Unit Is Nothing Then

                ' Any value other than the two recognised ones makes no change, yet the form is
                ' still closed below.
                If m_CompleteUnit = "COMPLETE UNIT" Then
                    FlexFlow.UnitMgr.ChangeUnitStatus(Me.Unit, "Completed", "", "")
                ElseIf m_CompleteUnit = "COMPLETE PO" Then
                    ' A unit with no production order falls back to a plain status change to
                    ' Completed.
                    If Not Me.Unit.ProductionOrder Is Nothing Then
                        If Me.Unit.ProductionOrder.Status.Description.ToString.ToUpper = "ACTIVE" Then
                            FlexFlow.ProductionOrderMgr.IncrementPOCompleteCount(Me.Unit)
                        Else
                            m_ErrorForm.RaiseError(1000019, "Production Order NOT ACTIVE", "")
                            Me.ReloadDefaultTaskGroup()
                            ' Returning here skips CloseSubForm, so after an inactive-order error
                            ' the flow continues from the reloaded task group.
                            Return
                        End If
                    Else
                        FlexFlow.UnitMgr.ChangeUnitStatus(Me.Unit, "Completed", "", "")
                    End If
                End If
            Else
                m_ErrorForm.RaiseError(1000011, "", "")
                Me.ReloadDefaultTaskGroup()
                Return
            End If
            Me.CloseSubForm()
        Catch ex As FFSystem.FFException
            m_ErrorForm.RaiseError(ex, "", "")
            Me.ReloadDefaultTaskGroup()
        Catch ex As Exception
            m_ErrorForm.RaiseError(ex, "", "")
        End Try
    End Sub
End Class
