' Re-points a unit to another production order and changes its part number up or down, driven by
' two task settings. ShowSubForm first resets the fields and reads ChangePartNumber and
' DecrementOldPO. It then needs a unit. For "UP" it also needs a target order, taken from the
' highest-priority order when none is set. Both directions close the form afterwards, and so does
' an unrecognised direction after reporting it.
Imports FlexFlow.ffInterfaces

Public Class frmResetPOPN

    Private m_ErrorForm As IFFErrorMessageForm = ErrorMessage_Form.ErrorMessageFormLoader.GetErrorMessageForm

    Private m_UpgradePN As String
    ''' <summary>
    ''' Forced to False when the unit has no current production order, since there is none to
    ''' decrement.
    ''' </summary>
    Private m_DecrementOldPO As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


    Private Sub DisposeObject()
        Try
            m_UpgradePN = ""
            m_DecrementOldPO = False
        Catch ex As FFSystem.FFException
            m_ErrorForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_ErrorForm.RaiseError(ex.Message, "", "")
        End Try
    End Sub

    Private Sub GetGlobalSetting()
        Try
            ' A missing setting becomes "", so the later ToUpper calls do not fail. If CBool
            ' cannot convert DecrementOldPO, the error is reported and the flag keeps its False
            ' from DisposeObject.
            m_UpgradePN = If(Me.Task.GetSetting("ChangePartNumber"), "")
            m_DecrementOldPO = CBool(Me.Task.GetSetting("DecrementOldPO"))
        Catch ex As FFSystem.FFException
            m_ErrorForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_ErrorForm.RaiseError(ex, "", "")
        End Try
    End Sub
    Public Overrides Sub ShowSubForm()
        Try
            Me.DisposeObject()
            Me.GetGlobalSetting()
            If Me.Unit Is Nothing Then
                m_ErrorForm.RaiseError(1000048, "", "")
                Me.ReloadDefaultTaskGroup()
                Return
            End If

            If m_UpgradePN.ToUpper = "UP" Then
                If Me.ProductionOrder Is Nothing Then
                    Me.ProductionOrder = FlexFlow.ProductionOrderMgr.GetProdOrderWithHighestPriority
                End If
                If Me.ProductionOrder Is Nothing Then
                    m_ErrorForm.RaiseError(1000049, "", "")
                    Me.ReloadDefaultTaskGroup()
                    Return
                Else
                    ' The fallback order is stored in Me.ProductionOrder, so it is also what gets
                    ' passed to the upgrade call.
                    If Me.Unit.ProductionOrder Is Nothing Then
                        m_DecrementOldPO = False
                    End If
                End If

                FlexFlow.ProductionOrderMgr.ResetPoAndUpgradePartNumber(Me.Unit, Me.ProductionOrder, m_DecrementOldPO)
            ElseIf m_UpgradePN.ToUpper = "DOWN" Then
                ' Downgrading passes Nothing as the target order.
                FlexFlow.ProductionOrderMgr.ResetPoAndDowngradePartNumber(Me.Unit, Nothing, m_DecrementOldPO)
            Else
                ' An unrecognised direction is reported, but the form still closes on the next
                ' line.
                m_ErrorForm.RaiseError(1000065, "", "")
            End If
            Me.CloseSubForm()
        Catch ex As FFSystem.FFException
            m_ErrorForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_ErrorForm.RaiseError(ex, "", "ShowSubForm")
        End Try
    End Sub

End Class
