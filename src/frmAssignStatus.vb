' Lets an operator change a unit's status and record the change. At load, the form reads the
' station's enforced-reason setting, fills cboStatus with every unit status, and refills cboReason
' with matching reasons each time the status selection changes. Save checks the typed status,
' looks up the unit by serial number, requires a reason if the station enforces one, calls
' UnitMgr.ChangeUnitStatus, logs an XML action and shows a confirmation. The Enter key moves focus
' from status to serial to reason to comment to Save.
Imports FlexFlow
Public Class frmAssignStatus
    Inherits System.Windows.Forms.Form

    Private m_ErrorForm As ffInterfaces.IFFErrorMessageForm = ErrorMessage_Form.ErrorMessageFormLoader.GetErrorMessageForm()
    ''' <summary>
    ''' Read once at load by GetStationSetting and checked by DoChangeStatus on every save.
    ''' </summary>
    Private m_EnforcedReason As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmAssignStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The autocomplete handlers are attached at load rather than through Handles clauses.
        AddHandler cboStatus.KeyUp, AddressOf AutoCompleteCombo_KeyUp
        AddHandler cboStatus.Leave, AddressOf AutoCompleteCombo_Leave

        ' The setting is read before anything else so it is in place before any save can run.
        GetStationSetting()
        SetBackColor(Me)
        SetControlText()
        LoadUnitStatus()
        ShiftFocus(cboStatus)
    End Sub

    Private Sub GetStationSetting()
        Try
            ' An empty station setting means no reason is required; any other value is converted
            ' to Boolean, so a setting of "True" turns the reason check on. IIf evaluates both
            ' branches, so the setting is fetched twice whenever it is read.
            m_EnforcedReason = IIf(ConfigurationMgr.GetStationConfigSetting(ENFORCEDREASON) = "", False, ConfigurationMgr.GetStationConfigSetting(ENFORCEDREASON))
        Catch ex As FFSystem.FFException
            m_ErrorForm.RaiseError(ex, "", "")
        Catch e As Exception
            m_ErrorForm.RaiseError(e, "", "SetControlText")
        End Try
    End Sub

    Private Sub SetControlText()
        Try
            ' The window caption and the title label show the same label code.
            Me.Text = ConfigurationMgr.GetLabelTextFromCode(1200067)
            lblTitle.Text = ConfigurationMgr.GetLabelTextFromCode(1200067)
            lblStatus.Text = ConfigurationMgr.GetLabelTextFromCode(1200114)
            lblUSN.Text = ConfigurationMgr.GetLabelTextFromCode(1200001)
            cmdClose.Text = ConfigurationMgr.GetLabelTextFromCode(1200118)
            lblComment.Text = ConfigurationMgr.GetLabelTextFromCode(1200098)
            btnSave.Text = ConfigurationMgr.GetLabelTextFromCode(1200152)
            lblReason.Text = ConfigurationMgr.GetLabelTextFromCode(1200334)
        Catch ex As FFSystem.FFException
            m_ErrorForm.RaiseError(ex, "", "")
        Catch e As Exception
            m_ErrorForm.RaiseError(e, "", "SetControlText")
        End Try
    End Sub

    Private Sub LoadUnitStatus()
        Try
            'Get All Unit Statuses from database
            Dim statuses As UnitStatusCollection = UnitMgr.GetAllUnitStatuses()
            Dim status As UnitStatus
            ' The status objects themselves are added, so SelectedItem can later be cast back to
            ' UnitStatus.
            For Each status In statuses
                cboStatus.Items.Add(status)
            Next
            cboStatus.Focus()
        Catch ex As FFSystem.FFException
            m_ErrorForm.RaiseError(ex, "", "")
        Catch e As Exception
            m_ErrorForm.RaiseError(e, "", "LoadUnitStatus")
        End Try
    End Sub

    Private Sub DoChangeStatus()
        Try

            ' Each check below leaves through Exit Sub inside the Try, which skips the field reset
            ' at the end, so the operator's input stays in place for correction.
            If Not SearchComboBox(cboStatus, cboStatus.Text) Then
                m_ErrorForm.RaiseError(1000036, "", "")
                ShiftFocus(cboStatus)
                Exit Sub
            End If

            'Get the unit
            Dim SelectedUnit As Unit = UnitMgr.GetUnit(txtSN.Text.Trim, "ANY", "")
            If SelectedUnit Is Nothing Then
                m_ErrorForm.RaiseError(1000043, txtSN.Text.Trim, "")
                ShiftFocus(txtSN)
                Exit Sub
            End If

            'Reason needed?
            If m_EnforcedReason = True AndAlso cboReason.Text = "" Then
                m_ErrorForm.RaiseError(1000129, txtSN.Text, "")
                cboReason.Focus()
                Exit Sub
            End If

            'Change status
            '***************************
            'Get the selected status
            Dim newUnitStatus As UnitStatus = CType(cboStatus.SelectedItem, UnitStatus)
            ' Passes the status Description, the reason text and the comment text as they stand in
            ' the controls.
            UnitMgr.ChangeUnitStatus(SelectedUnit, newUnitStatus.Description, cboReason.Text, txtComment.Text)
            'Log Action
            LogAction(SelectedUnit.Status.ToString, newUnitStatus.ToString)


            ' The confirmation is shown through the error-message form, built from the title label
            ' followed by message 1103004.
            m_ErrorForm.RaiseError(ConfigurationMgr.GetLabelTextFromCode(1200067) + " " + ConfigurationMgr.GetMessageFromCode(1103004), "", "DoChangeStatus")

        Catch ex As FFSystem.FFException
            m_ErrorForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_ErrorForm.RaiseError(ex, "", "DoChangeStatus")
        End Try

        ' This reset runs after a completed change and after any caught exception, but not after
        ' the validation exits above.
        txtSN.Text = ""
        txtComment.Text = ""
        cboStatus.Text = ""
        cboReason.Items.Clear()
        cboReason.Text = ""
        cboStatus.Focus()
        ' Clearing the selection can raise cboStatus_SelectedIndexChanged, which empties cboReason
        ' a second time.
        cboStatus.SelectedIndex = -1


    End Sub

    ''' <summary>
    ''' Reads txtSN and txtComment at call time, so it has to run before DoChangeStatus clears them.
    ''' The XML element holds the serial number, both state strings and the trimmed comment, and is
    ''' written under ACTIONNAME_STATUS.
    ''' </summary>
    Private Function LogAction(ByVal OLDSTATUS As String, _
                               ByVal NEWSTATUS As String)
        Try
            'look for unit number
            Dim sxBuilder As New SimpleXMLBuilder()
            Dim SerialNumber As String = txtSN.Text.Trim
            Dim strComment As String = txtComment.Text.Trim
            sxBuilder.MainTag = XML_STATUSCHANGED_STATUS
            sxBuilder.AddAttribute(XML_SERIALNUMBER_STATUS, SerialNumber)
            sxBuilder.AddAttribute(XML_NEWSTATE_STATUS, NEWSTATUS)
            sxBuilder.AddAttribute(XML_OLDSTATE_STATUS, OLDSTATUS)
            sxBuilder.AddAttribute(XML_COMMENT_STATUS, strComment)

            FlexFlowMgr.LogAction(ACTIONNAME_STATUS, sxBuilder, Nothing)

        Catch ex As FFSystem.FFException
            m_ErrorForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_ErrorForm.RaiseError(ex, "", "LogAction")
        End Try

    End Function

    ''' <summary>
    ''' Adds to cboReason without clearing it, so the caller clears first. With no status selected,
    ''' or no reasons returned for the status ID, the list is left unchanged.
    ''' </summary>
    Private Function GetReason()
        Try
            If Me.cboStatus.SelectedItem Is Nothing Then Exit Function
            Dim selectedUnitStatus As UnitStatus = CType(cboStatus.SelectedItem, UnitStatus)
            Dim reasonCol As UnitStatusReasonCollection = UnitMgr.GetReasonByNextUnitStatus(selectedUnitStatus.ID, True)
            Dim ItemReason As UnitStatusReason
            If reasonCol.Count() = 0 Then
                Exit Function
            End If
            For Each ItemReason In reasonCol
                Me.cboReason.Items.Add(ItemReason)
            Next
        Catch ex As FFSystem.FFException
            m_ErrorForm.RaiseError(ex, "", "")
        Catch e As Exception
            m_ErrorForm.RaiseError(e, "", "SetControlText")
        End Try
    End Function

    Private Sub txtSN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress
        ' Enter in the serial box moves focus to the reason box.
        If Asc(e.KeyChar) = System.Windows.Forms.Keys.Enter Then
            cboReason.Focus()
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cboStatus_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboStatus.KeyPress
        If Asc(e.KeyChar) = System.Windows.Forms.Keys.Enter Then
            ShiftFocus(txtSN)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' A blank or whitespace-only serial number makes Save do nothing, with no message.
        If Trim(txtSN.Text) = "" Then
            Exit Sub
        End If
        DoChangeStatus()
    End Sub

    Private Sub cboStatus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStatus.SelectedIndexChanged
        Try
            ' Clearing first stops reasons from an earlier status from piling up alongside the new
            ' ones.
            cboReason.Items.Clear()
            cboReason.Text = ""
            GetReason()
        Catch ex As FFSystem.FFException
            m_ErrorForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_ErrorForm.RaiseError(ex, "", "SetControlText")
        End Try
    End Sub

    Private Sub cboReason_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboReason.KeyPress
        Try
            ' Enter in the reason box moves focus to the comment box.
            If Asc(e.KeyChar) = System.Windows.Forms.Keys.Enter Then
                txtComment.Focus()
            End If
        Catch ex As FFSystem.FFException
            m_ErrorForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_ErrorForm.RaiseError(ex, "", "SetControlText")
        End Try
    End Sub

    Private Sub txtComment_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtComment.KeyPress
        Try
            ' Enter in the comment box moves focus to Save, so a further key press can trigger the
            ' save.
            If Asc(e.KeyChar) = System.Windows.Forms.Keys.Enter Then
                btnSave.Focus()
            End If
        Catch ex As FFSystem.FFException
            m_ErrorForm.RaiseError(ex, "", "")
        Catch ex As Exception
            m_ErrorForm.RaiseError(ex, "", "SetControlText")
        End Try
    End Sub

End Class
