' Lets an operator look up a unit by serial number and move it to one of its states. Pressing
' Enter in txtSN fetches the unit into m_Unit, and LoadUnitState fills cboState with that unit's
' states, each item carrying its UnitState in ItemData. Enter in cboState or the Save click runs
' DoChangeState, which fetches the unit again, applies the selected state, logs the change as XML
' through LogAction and resets the form. m_Unit and the combo contents are shared state that any
' non-Enter key in txtSN throws away.
Imports FlexFlow

Public Class frmAssignState : Inherits System.Windows.Forms.Form

#Region " Class Level Declarations "

    ''' <summary>
    ''' Shows both failures and the success notice of DoChangeState.
    ''' </summary>
    Dim m_ErrorForm As FlexFlow.ffInterfaces.IFFErrorMessageForm = ErrorMessage_Form.ErrorMessageFormLoader.GetErrorMessageForm()
    ''' <summary>
    ''' Read only by LoadUnitState to fetch the states to list; DoChangeState fetches its own unit
    ''' from the serial text.
    ''' </summary>
    Dim m_Unit As Unit

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Windows Form Events "

    Private Sub frmAssignState_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The auto-complete handlers in modMain are attached here at load rather than declared
        ' with Handles.
        AddHandler cboState.KeyUp, AddressOf modMain.AutoCompleteCombo_KeyUp
        AddHandler cboState.Leave, AddressOf modMain.AutoCompleteCombo_Leave

        SetBackColor(Me)
        SetControlText()
        ShiftFocus(Me.txtSN)
    End Sub

    Private Sub SetControlText()
        Try

            ' The form caption and the title label share one label code.
            Me.Text = ConfigurationMgr.GetLabelTextFromCode(1200066)
            Me.lblTitle.Text = ConfigurationMgr.GetLabelTextFromCode(1200066)
            Me.lblState.Text = ConfigurationMgr.GetLabelTextFromCode(1200057)
            Me.lblUSN.Text = ConfigurationMgr.GetLabelTextFromCode(1200001)
            Me.cmdClose.Text = ConfigurationMgr.GetLabelTextFromCode(1200118)
            Me.lblComment.Text = ConfigurationMgr.GetLabelTextFromCode(1200098)

        Catch ex As FFSystem.FFException
            Me.m_ErrorForm.RaiseError(ex, "", "")
        Catch ex As Exception
            Me.m_ErrorForm.RaiseError(ex, "", "SetControlText")
        End Try
    End Sub

    Private Sub LoadUnitState()
        Try

            ' With no serial there is no unit to list states for, so the combo is left as it is.
            If Me.txtSN.Text = "" Then
                Return
            End If

            Me.cboState.Items.Clear()
            Me.cboState.Text = ""

            Dim currentstates As UnitStateCollection = UnitMgr.GetAllUnitStates(m_Unit)
            currentstates.Sort(True)

            Me.cboState.Items.Clear()

            For Each state As UnitState In currentstates
                ' The item text joins description and ID, so a state described as Scrap with ID 5
                ' shows as "Scrap-> 5".
                Me.cboState.Items.Add(state.Description.ToString & "-> " & state.ID.ToString)

                ' Stores the state object against the index of the item just added, so the
                ' selected index later leads back to the UnitState itself.
                Me.cboState.ItemData(Me.cboState.NewIndex) = state
            Next

            If Me.cboState.Items.Count > 0 Then
                Me.cboState.SelectedIndex = 0
                Me.cboState.Focus()
            End If

        Catch ex As FFSystem.FFException
            ' An FFException here is reported as no state found for the serial, and the form is
            ' reset for a new scan.
            Me.m_ErrorForm.RaiseError("No Unit state found " & txtSN.Text.Trim, "", "")
            Me.txtSN.Text = ""
            Me.txtComment.Text = ""
            Me.txtSN.Focus()
        Catch ex As Exception
            Me.txtSN.Text = ""
            Me.txtComment.Text = ""
            Me.m_ErrorForm.RaiseError(ex, "", "LoadUnitState")
            Me.txtSN.Focus()
        End Try
    End Sub

    Private Sub DoChangeState()
        Try

            ' The unit is fetched again from the current serial text, so the change is made
            ' against whatever serial the box holds now.
            Dim currentUnit As Unit = UnitMgr.GetUnit(txtSN.Text.Trim, "ANY", "")

            If currentUnit Is Nothing Then
                m_ErrorForm.RaiseError(ConfigurationMgr.GetMessageFromCode(1000043) & " " & txtSN.Text.Trim, "", "DoChangeState")
                ShiftFocus(Me.txtSN)
                Return
            End If

            ' The check comes before ItemData is read at SelectedIndex, so free text that matches
            ' no listed state never reaches ChangeUnitState.
            If Not SearchComboBox(cboState, cboState.Text) Then
                m_ErrorForm.RaiseError(ConfigurationMgr.GetMessageFromCode(1000036) & " " & txtSN.Text.Trim, "", "DoChangeState")
                ShiftFocus(Me.cboState)
                Return
            End If

            UnitMgr.ChangeUnitState(currentUnit, Me.cboState.ItemData(Me.cboState.SelectedIndex))

            Dim newUnitState As UnitState = Me.cboState.ItemData(Me.cboState.SelectedIndex)

            ' LogAction reads the serial and comment from the text boxes, so it must run before
            ' they are cleared below.
            Me.LogAction(currentUnit.UnitState.ID, newUnitState.ID)

            ' The success message is raised through the error form, like failures.
            m_ErrorForm.RaiseError(ConfigurationMgr.GetLabelTextFromCode(1200066) & " " & ConfigurationMgr.GetMessageFromCode(1103004), "", "DoChangeState")

            Me.cboState.Items.Clear()
            Me.cboState.Text = ""

            Me.txtSN.Text = ""
            Me.txtComment.Text = ""

            Me.txtSN.Focus()
        Catch ex As FFSystem.FFException
            Me.m_ErrorForm.RaiseError(ex, "", "")
        Catch ex As Exception
            Me.m_ErrorForm.RaiseError(ex, "", "DoChangeState")
        End Try

        ' Runs after a completed change or a caught exception, but not after the early Returns
        ' above.
        Me.txtSN.Text = ""
        Me.txtComment.Text = ""

        ShiftFocus(Me.txtSN)
    End Sub

    ''' <summary>
    ''' Builds one element with the serial, new state, old state and comment as attributes and hands
    ''' it to FlexFlowMgr.LogAction. Its errors are shown but not rethrown, so DoChangeState still
    ''' reports success when logging fails.
    ''' </summary>
    Private Function LogAction(ByVal OLDSTATE As String, ByVal NEWSTATE As String)
        Try

            Dim SERIALNUMBER As String = txtSN.Text.Trim
            Dim COMMENT As String = Me.txtComment.Text.Trim

            Dim xmlDoc As New SimpleXMLBuilder

            xmlDoc.MainTag = XML_STATECHANGED_STA
            xmlDoc.AddAttribute(XML_SERIALNUMBER_STA, SERIALNUMBER)
            xmlDoc.AddAttribute(XML_NEWSTATE_STA, NEWSTATE)
            xmlDoc.AddAttribute(XML_OLDSTATE_STA, OLDSTATE)
            xmlDoc.AddAttribute(XML_COMMENT_STA, COMMENT)

            FlexFlowMgr.LogAction(ACTIONNAME_STA, xmlDoc, Nothing)

        Catch ex As FFSystem.FFException
            Me.m_ErrorForm.RaiseError(ex, "", "")
        Catch ex As Exception
            Me.m_ErrorForm.RaiseError(ex, "", "LogAction")
        End Try
    End Function

#End Region

#Region " Button Events "

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

#End Region

#Region " ComboBox Events "

    Private Sub cboState_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboState.KeyPress
        ' Enter with an empty combo text does nothing; any other Enter runs the same change as the
        ' Save click.
        If Asc(e.KeyChar) = Keys.Enter Then
            If Me.cboState.Text.Trim <> "" Then
                Me.DoChangeState()
            End If
        End If
    End Sub

#End Region

#Region " TextBox Events "

    Private Sub txtSN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSN.LostFocus
        ' An empty box has nothing to load.
        If Me.txtSN.Text = "" Then : Exit Sub : End If
        ' m_Unit is set only when Enter is pressed in txtSN, and any other key there clears it.
        ' Leaving the box before the lookup of its text loads nothing.
        If m_Unit Is Nothing Then : Exit Sub : End If

        ' Leaving the box after a successful lookup reloads the list for the unit in m_Unit.
        Me.LoadUnitState()
    End Sub

    Private Sub txtSN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSN.KeyPress
        Try
            If Asc(e.KeyChar) = Keys.Enter Then
                If Me.txtSN.Text.Trim <> "" Then
                    m_Unit = UnitMgr.GetUnit(txtSN.Text.Trim, "ANY", "")
                    If m_Unit Is Nothing Then
                        ' The serial is cleared so the next scan starts fresh.
                        m_ErrorForm.RaiseError("No Unit Found " & txtSN.Text.Trim, "", "")
                        txtSN.Text = ""
                        ShiftFocus(Me.txtSN)
                        Return
                    End If

                    Me.LoadUnitState()
                    Return
                End If
            Else
                ' Any key other than Enter empties the state list and forgets the unit looked up.
                ' This stops states loaded for one serial from being saved against another.
                Me.cboState.Items.Clear()
                Me.cboState.Text = ""
                m_Unit = Nothing
            End If

        Catch ex As Exception
            Me.txtSN.Text = ""
            Me.m_ErrorForm.RaiseError(ex, "", "")
            Me.txtSN.Focus()
        End Try
    End Sub

#End Region

#Region " PictureBox Events "

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Shares DoChangeState with Enter in cboState, so both paths apply the same checks.
        Me.DoChangeState()
    End Sub

#End Region

End Class
