<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblIntervall = New System.Windows.Forms.Label()
        Me.nudIntervall = New System.Windows.Forms.NumericUpDown()
        Me.lblPrinters = New System.Windows.Forms.Label()
        Me.clbPrinters = New System.Windows.Forms.CheckedListBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        CType(Me.nudIntervall, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblIntervall
        '
        Me.lblIntervall.AutoSize = True
        Me.lblIntervall.Location = New System.Drawing.Point(12, 14)
        Me.lblIntervall.Name = "lblIntervall"
        Me.lblIntervall.Size = New System.Drawing.Size(90, 13)
        Me.lblIntervall.TabIndex = 0
        Me.lblIntervall.Text = "Intervall (Tage)"
        '
        'nudIntervall
        '
        Me.nudIntervall.Location = New System.Drawing.Point(120, 12)
        Me.nudIntervall.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudIntervall.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudIntervall.Name = "nudIntervall"
        Me.nudIntervall.Size = New System.Drawing.Size(80, 20)
        Me.nudIntervall.TabIndex = 1
        Me.nudIntervall.Value = New Decimal(New Integer() {14, 0, 0, 0})
        '
        'lblPrinters
        '
        Me.lblPrinters.AutoSize = True
        Me.lblPrinters.Location = New System.Drawing.Point(12, 44)
        Me.lblPrinters.Name = "lblPrinters"
        Me.lblPrinters.Size = New System.Drawing.Size(45, 13)
        Me.lblPrinters.TabIndex = 2
        Me.lblPrinters.Text = "Drucker"
        '
        'clbPrinters
        '
        Me.clbPrinters.CheckOnClick = True
        Me.clbPrinters.Location = New System.Drawing.Point(12, 62)
        Me.clbPrinters.Name = "clbPrinters"
        Me.clbPrinters.Size = New System.Drawing.Size(280, 124)
        Me.clbPrinters.TabIndex = 3
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(136, 196)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Speichern"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(217, 196)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "Beenden"
        '
        'frmSettings
        '
        Me.AcceptButton = Me.btnSave
        Me.ClientSize = New System.Drawing.Size(304, 231)
        Me.Controls.Add(Me.lblIntervall)
        Me.Controls.Add(Me.nudIntervall)
        Me.Controls.Add(Me.lblPrinters)
        Me.Controls.Add(Me.clbPrinters)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmSettings"
        Me.Text = "Anti inkjet dry - Einstellungen"
        CType(Me.nudIntervall, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblIntervall As System.Windows.Forms.Label
    Friend WithEvents nudIntervall As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPrinters As System.Windows.Forms.Label
    Friend WithEvents clbPrinters As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
End Class
