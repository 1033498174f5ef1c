Partial Class frmAssignSN
  Inherits BaseForm.frmSubformBase

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not components Is Nothing Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Friend WithEvents txtSerialNumber As System.Windows.Forms.TextBox
  Friend WithEvents lblSN As System.Windows.Forms.Label
  Friend WithEvents lblCurrentSN As System.Windows.Forms.Label
  Friend WithEvents lblPart As System.Windows.Forms.Label
  Friend WithEvents lblCurrentPart As System.Windows.Forms.Label
  Friend WithEvents lblNewSN As System.Windows.Forms.Label

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.txtSerialNumber = New System.Windows.Forms.TextBox
    Me.lblSN = New System.Windows.Forms.Label
    Me.lblCurrentSN = New System.Windows.Forms.Label
    Me.lblPart = New System.Windows.Forms.Label
    Me.lblCurrentPart = New System.Windows.Forms.Label
    Me.lblNewSN = New System.Windows.Forms.Label
    Me.SuspendLayout()
    '
    'lblHeader
    '
    Me.lblHeader.Name = "lblHeader"
    Me.lblHeader.Text = ""
    '
    'cmdReset
    '
    Me.cmdReset.Name = "cmdReset"
    Me.cmdReset.TabIndex = 1
    '
    'pnlButton
    '
    Me.pnlButton.Location = New System.Drawing.Point(0, 262)
    Me.pnlButton.Name = "pnlButton"
    '
    'txtSerialNumber
    '
    Me.txtSerialNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtSerialNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtSerialNumber.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtSerialNumber.Location = New System.Drawing.Point(16, 208)
    Me.txtSerialNumber.Name = "txtSerialNumber"
    Me.txtSerialNumber.Size = New System.Drawing.Size(600, 31)
    Me.txtSerialNumber.TabIndex = 0
    Me.txtSerialNumber.Text = ""
    '
    'lblSN
    '
    Me.lblSN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblSN.AutoSize = True
    Me.lblSN.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblSN.Location = New System.Drawing.Point(16, 32)
    Me.lblSN.Name = "lblSN"
    Me.lblSN.Size = New System.Drawing.Size(193, 23)
    Me.lblSN.TabIndex = 110
    Me.lblSN.Text = "Current Serial Number"
    '
    'lblCurrentSN
    '
    Me.lblCurrentSN.AutoSize = True
    Me.lblCurrentSN.Location = New System.Drawing.Point(16, 64)
    Me.lblCurrentSN.Name = "lblCurrentSN"
    Me.lblCurrentSN.Size = New System.Drawing.Size(0, 27)
    Me.lblCurrentSN.TabIndex = 111
    '
    'lblPart
    '
    Me.lblPart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblPart.AutoSize = True
    Me.lblPart.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPart.Location = New System.Drawing.Point(16, 104)
    Me.lblPart.Name = "lblPart"
    Me.lblPart.Size = New System.Drawing.Size(108, 23)
    Me.lblPart.TabIndex = 112
    Me.lblPart.Text = "Current Part"
    '
    'lblCurrentPart
    '
    Me.lblCurrentPart.AutoSize = True
    Me.lblCurrentPart.Location = New System.Drawing.Point(16, 136)
    Me.lblCurrentPart.Name = "lblCurrentPart"
    Me.lblCurrentPart.Size = New System.Drawing.Size(0, 27)
    Me.lblCurrentPart.TabIndex = 113
    '
    'lblNewSN
    '
    Me.lblNewSN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblNewSN.AutoSize = True
    Me.lblNewSN.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblNewSN.Location = New System.Drawing.Point(16, 176)
    Me.lblNewSN.Name = "lblNewSN"
    Me.lblNewSN.Size = New System.Drawing.Size(166, 23)
    Me.lblNewSN.TabIndex = 114
    Me.lblNewSN.Text = "New Serial Number"
    '
    'frmAssignSN
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(11, 24)
    Me.ClientSize = New System.Drawing.Size(680, 286)
    Me.Controls.Add(Me.lblNewSN)
    Me.Controls.Add(Me.lblCurrentPart)
    Me.Controls.Add(Me.lblPart)
    Me.Controls.Add(Me.lblCurrentSN)
    Me.Controls.Add(Me.lblSN)
    Me.Controls.Add(Me.txtSerialNumber)
    Me.Font = New System.Drawing.Font("Verdana", 14.25!)
    Me.Name = "frmAssignSN"
    Me.Text = "Form1"
    Me.Controls.SetChildIndex(Me.pnlButton, 0)
    Me.Controls.SetChildIndex(Me.lblHeader, 0)
    Me.Controls.SetChildIndex(Me.txtSerialNumber, 0)
    Me.Controls.SetChildIndex(Me.lblSN, 0)
    Me.Controls.SetChildIndex(Me.lblCurrentSN, 0)
    Me.Controls.SetChildIndex(Me.lblPart, 0)
    Me.Controls.SetChildIndex(Me.lblCurrentPart, 0)
    Me.Controls.SetChildIndex(Me.lblNewSN, 0)
    Me.ResumeLayout(False)

  End Sub

End Class
