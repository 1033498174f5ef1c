' Lets an operator attach a serial number of the configured type to the current unit, or attaches
' one without prompting. ShowSubForm clears and reloads the settings. Then, depending on the
' assign rule, it either closes at once (after adding an already generated number or finding one
' already on the unit) or shows the form. Pressing Enter checks the typed value against the
' configured patterns and adds it, or under rule 2 compares it with the number the unit already
' holds. A generated number that goes unused is cleared, and its ReuseSerialNumber is called when
' REUSESN is TRUE.
Imports FlexFlow
Imports FFSystem
Public Class frmAssignSN
  Private m_ErrorForm As ffInterfaces.IFFErrorMessageForm = ErrorMessage_Form.ErrorMessageFormLoader.GetErrorMessageForm()
  Private m_Process As String
  Private m_AssignAction As String
  Private m_SN_Type As String
  Private m_AssignedSN As String
  Private m_ReuseSN As String

  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call.

  End Sub

  ''' <summary>
  ''' Empties the cached settings so a new showing starts without values from the previous one;
  ''' ShowSubForm calls it before GetGlobalSetting.
  ''' </summary>
  Private Sub DisposeObject()

    Try
      m_Process = ""
      m_AssignAction = ""
      m_SN_Type = ""
      m_AssignedSN = ""
      m_ReuseSN = ""
    Catch ex As FFException
      m_ErrorForm.RaiseError(ex)

    Catch ex As Exception
      m_ErrorForm.RaiseError(ex.Message)

    End Try
  End Sub
  Private Sub GetGlobalSetting()

    Try

      m_ReuseSN = CStr(FlexFlow.UtilityMgr.GetCustomData("REUSESN"))
      m_Process = CStr(FlexFlow.UtilityMgr.GetCustomData("PROCESSWHENPASS"))
      m_SN_Type = Task.GetSetting(SN_TYPE)
      ' The rule is upper-cased and an empty rule becomes "0". ShowSubForm and the Enter handler
      ' branch on "0", "1" and "2". Any other value skips every automatic step, shows the form,
      ' and then does nothing on Enter.
      m_AssignAction = UCase(Task.GetSetting(ASSIGNSN_RULE))
      If m_AssignAction = "" Then
        m_AssignAction = "0"
      End If
      If m_ReuseSN = "" Then
        m_ReuseSN = "FALSE"
      End If

    Catch ex As FFException
      m_ErrorForm.RaiseError(ex)
    Catch ex As Exception
      m_ErrorForm.RaiseError(ex, , "GetGlobalSetting")

    End Try

  End Sub
  Public Overrides Sub ShowSubForm()
    Try
      DisposeObject()
      GetGlobalSetting()

      ' PROCESSWHENPASS may come back unset, so it is defaulted before the Like test. When it is
      ' TRUE and the custom Result is FALSE, the form closes without assigning anything.
      If m_Process Is Nothing Then
        m_Process = "FALSE"
      End If

      If m_Process.ToUpper Like "TRUE" Then
        Dim strResult As String = CStr(FlexFlow.UtilityMgr.GetCustomData("Result"))
        If Not strResult Is Nothing AndAlso strResult.ToUpper Like "FALSE" Then
          CloseSubForm()
          Return
        End If
      End If
      If Unit Is Nothing Then
        m_ErrorForm.RaiseError(1000021)
        CloseSubForm()
        Return '"Please define the unit first 1000021"
      End If

      ' Under rule 1, a unit that already holds a number of this type keeps it, and any generated
      ' number is released. Otherwise a generated number, if there is one, is added and the form
      ' closes.
      If m_AssignAction = "1" Then

        m_AssignedSN = UnitMgr.GetSerialNumber(Unit, m_SN_Type)
        If Not m_AssignedSN = "" Then
          SaveUnsedSN()
          CloseSubForm()
          Return
        End If
        If GeneratedSerialNumber Is Nothing Then
          GeneratedSerialNumber = ""
        End If
        If Not GeneratedSerialNumber = "" Then

          UnitMgr.AddSerialNumber(Unit, GeneratedSerialNumber, Task.GetSetting(SN_TYPE))
          GeneratedSerialNumber = ""
          SerialNumber = Nothing
          CloseSubForm()
          Return
        End If
      ElseIf m_AssignAction = "2" Then
        'check if unit wherehas serialnumber
        If UnitMgr.GetSerialNumber(Unit, m_SN_Type) = "" Then

          If GeneratedSerialNumber Is Nothing Then
            GeneratedSerialNumber = ""
          End If
          'if not empty add this serailnumber
          If Not GeneratedSerialNumber = "" Then

            UnitMgr.AddSerialNumber(Unit, GeneratedSerialNumber, Task.GetSetting(SN_TYPE))
            GeneratedSerialNumber = ""
            SerialNumber = Nothing
            CloseSubForm()
            Return
          End If
        Else
          ' Under rule 2, when the unit already has a number, the generated one is released but
          ' the form is still shown, so the operator must type the existing number to confirm it.
          SaveUnsedSN()
        End If
      End If

      ' Under rule 0, a generated number is added without prompting; when there is none, the form
      ' is shown for manual entry.
      If Not GeneratedSerialNumber = "" And m_AssignAction = "0" Then
        If Not Unit Is Nothing Then
          UnitMgr.AddSerialNumber(Unit, GeneratedSerialNumber, Task.GetSetting(SN_TYPE))
          GeneratedSerialNumber = ""
          SerialNumber = Nothing
          CloseSubForm()
          Return
        End If
      End If

      ' Update Labels
      SetControlText()
      lblCurrentSN.Text = Unit.SerialNumber
      lblCurrentPart.Text = Unit.Part.PartNumber
      MyBase.ShowSubForm()
      ShiftFocus(txtSerialNumber)
    Catch ex As FFException
      ' On failure, any generated number is cleared (and reused when REUSESN is TRUE). Only an
      ' FFException also reloads the default task group.
      SaveUnsedSN()
      m_ErrorForm.RaiseError(ex)
      ReloadDefaultTaskGroup()
    Catch ex As Exception
      SaveUnsedSN()
      m_ErrorForm.RaiseError(ex, , "ShowSubForm")

    End Try
  End Sub
  Private Sub SetControlText()

    Try
      lblSN.Text = ConfigurationMgr.GetLabelTextFromCode(1200119)
      lblPart.Text = ConfigurationMgr.GetLabelTextFromCode(1200120)
      lblNewSN.Text = Task.GetSetting(SN_TYPE)
    Catch ex As FFException
      m_ErrorForm.RaiseError(ex)
    Catch ex As Exception
      m_ErrorForm.RaiseError(ex, , "SetControlText")

    End Try
  End Sub
  Private Sub txtSerialNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSerialNumber.KeyPress
    Try
      If Asc(e.KeyChar) = Keys.Enter Then
        If Not txtSerialNumber.Text.Trim = "" Then
          If m_AssignAction = "1" Or m_AssignAction = "0" Then
            AssignSerialNumber(txtSerialNumber.Text.Trim)
          ElseIf m_AssignAction = "2" Then
            If Not Unit Is Nothing Then

              m_AssignedSN = UnitMgr.GetSerialNumber(Unit, m_SN_Type)
            Else
              m_ErrorForm.RaiseError(1000011)
              txtSerialNumber.Text = ""
              txtSerialNumber.Focus()
              Return
            End If
            If Not m_AssignedSN = "" Then
              ' The comparison ignores case and surrounding spaces of the typed text, so an
              ' existing "ab12" matches a typed " AB12 ". A mismatch reports both values and
              ' clears the box.
              If m_AssignedSN.ToUpper = txtSerialNumber.Text.Trim.ToUpper Then
                CloseSubForm()
              Else
                Dim strErrorInfo As String = txtSerialNumber.Text & " <> " & m_AssignedSN
                m_ErrorForm.RaiseError(1103138, strErrorInfo)
                txtSerialNumber.Text = ""
                txtSerialNumber.Focus()
              End If
            Else
              AssignSerialNumber(txtSerialNumber.Text.Trim)
            End If
          End If
        End If
      End If
    Catch ex As FFException
      m_ErrorForm.RaiseError(ex)

    Catch ex As Exception
      m_ErrorForm.RaiseError(ex)

    End Try
  End Sub
  Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
    txtSerialNumber.Text = ""
    ShiftFocus(txtSerialNumber)
  End Sub
  ''' <summary>
  ''' Adds the trimmed text box value only when CheckPattern accepts it, then closes. A rejected
  ''' value, or an error, falls through to clearing the box for another try.
  ''' </summary>
  Private Sub AssignSerialNumber(ByVal SerialNumber As String)
    Try
      If CheckPattern(txtSerialNumber.Text.Trim) Then
        UnitMgr.AddSerialNumber(Unit, txtSerialNumber.Text.Trim, m_SN_Type)
        CloseSubForm()
        Return
      Else
        m_ErrorForm.RaiseError(1000038)
      End If
    Catch ex As FFException
      m_ErrorForm.RaiseError(ex)
    Catch ex As Exception
      m_ErrorForm.RaiseError(ex, , "AssignSerialNumber")

    End Try
    txtSerialNumber.Text = ""
    txtSerialNumber.Focus()

  End Sub
  ''' <summary>
  ''' Tries each SN_PATTERN setting as a Like pattern with both sides upper-cased, so the pattern
  ''' "AB##*" accepts "ab12x". The first match returns True; having no settings, or an error,
  ''' returns False.
  ''' </summary>
  Private Function CheckPattern(ByVal SerialNumber As String) As Boolean
    Try
      Dim objsettings As SettingsCollection = Task.GetSettingCollection(SN_PATTERN)
      Dim objsetting As SettingsCollection.Setting
      For Each objsetting In objsettings
        If SerialNumber.ToUpper Like objsetting.Value.ToUpper Then
          Return True
        End If
      Next
      CheckPattern = False
    Catch ex As FFException
      m_ErrorForm.RaiseError(ex)
      CheckPattern = False
    Catch ex As Exception
      m_ErrorForm.RaiseError(ex, , "CheckPattern")
      CheckPattern = False
    End Try
  End Function
  ''' <summary>
  ''' Always clears the generated number and the SerialNumber object. ReuseSerialNumber runs first
  ''' only when that object exists and REUSESN equals "TRUE".
  ''' </summary>
  Private Sub SaveUnsedSN()
    If Not SerialNumber Is Nothing And m_ReuseSN = "TRUE" Then
      SerialNumber.ReuseSerialNumber()
      GeneratedSerialNumber = ""
      SerialNumber = Nothing
    Else
      GeneratedSerialNumber = ""
      SerialNumber = Nothing
    End If
  End Sub
End Class
