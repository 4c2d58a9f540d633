<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.inpCommand = New System.Windows.Forms.TextBox()
        Me.mCalendar = New System.Windows.Forms.MonthCalendar()
        Me.conOptions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuShowFullYear = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblInformation = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmdInfo = New System.Windows.Forms.Button()
        Me.conOptions.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'inpCommand
        '
        Me.inpCommand.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inpCommand.Location = New System.Drawing.Point(41, 5)
        Me.inpCommand.Name = "inpCommand"
        Me.inpCommand.Size = New System.Drawing.Size(165, 26)
        Me.inpCommand.TabIndex = 0
        '
        'mCalendar
        '
        Me.mCalendar.CalendarDimensions = New System.Drawing.Size(2, 6)
        Me.mCalendar.Location = New System.Drawing.Point(7, 35)
        Me.mCalendar.Name = "mCalendar"
        Me.mCalendar.ShowWeekNumbers = True
        Me.mCalendar.TabIndex = 4
        '
        'conOptions
        '
        Me.conOptions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuShowFullYear})
        Me.conOptions.Name = "conOptions"
        Me.conOptions.Size = New System.Drawing.Size(151, 26)
        '
        'mnuShowFullYear
        '
        Me.mnuShowFullYear.Name = "mnuShowFullYear"
        Me.mnuShowFullYear.Size = New System.Drawing.Size(150, 22)
        Me.mnuShowFullYear.Text = "&Show Full Year"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblInformation})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 1015)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1057, 22)
        Me.StatusStrip1.TabIndex = 6
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblInformation
        '
        Me.lblInformation.Name = "lblInformation"
        Me.lblInformation.Size = New System.Drawing.Size(119, 17)
        Me.lblInformation.Text = "ToolStripStatusLabel1"
        '
        'cmdInfo
        '
        Me.cmdInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdInfo.Location = New System.Drawing.Point(7, 5)
        Me.cmdInfo.Name = "cmdInfo"
        Me.cmdInfo.Size = New System.Drawing.Size(28, 26)
        Me.cmdInfo.TabIndex = 7
        Me.cmdInfo.Text = "?"
        Me.cmdInfo.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1057, 1037)
        Me.Controls.Add(Me.cmdInfo)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.inpCommand)
        Me.Controls.Add(Me.mCalendar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.Text = "QCal"
        Me.conOptions.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents inpCommand As TextBox
    Friend WithEvents mCalendar As MonthCalendar
    Friend WithEvents conOptions As ContextMenuStrip
    Friend WithEvents mnuShowFullYear As ToolStripMenuItem
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents lblInformation As ToolStripStatusLabel
    Friend WithEvents cmdInfo As Button
End Class
