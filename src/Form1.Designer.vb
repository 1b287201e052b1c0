<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TBOpenFile = New System.Windows.Forms.TextBox()
        Me.LOpenFile = New System.Windows.Forms.Label()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.BOpenFile = New System.Windows.Forms.Button()
        Me.TBStatisticsFile = New System.Windows.Forms.TextBox()
        Me.BStatisticsFile = New System.Windows.Forms.Button()
        Me.LStatisticsFile = New System.Windows.Forms.Label()
        Me.BRunStatistics = New System.Windows.Forms.Button()
        Me.CBAutoName = New System.Windows.Forms.CheckBox()
        Me.LInfo01 = New System.Windows.Forms.Label()
        Me.LInfo02 = New System.Windows.Forms.Label()
        Me.TBTmpFile = New System.Windows.Forms.TextBox()
        Me.LDone = New System.Windows.Forms.Label()
        Me.CBAdvanced = New System.Windows.Forms.CheckBox()
        Me.CBOnlyMemory = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'TBOpenFile
        '
        Me.TBOpenFile.Location = New System.Drawing.Point(12, 105)
        Me.TBOpenFile.Name = "TBOpenFile"
        Me.TBOpenFile.Size = New System.Drawing.Size(593, 20)
        Me.TBOpenFile.TabIndex = 0
        Me.TBOpenFile.Text = "D:\ExsiccateFiles\6k_Char7MB.txt"
        '
        'LOpenFile
        '
        Me.LOpenFile.AutoSize = True
        Me.LOpenFile.Location = New System.Drawing.Point(16, 88)
        Me.LOpenFile.Name = "LOpenFile"
        Me.LOpenFile.Size = New System.Drawing.Size(385, 13)
        Me.LOpenFile.TabIndex = 1
        Me.LOpenFile.Text = "Please provide name and localization of a file that will be tested for randomness." & Global.Microsoft.VisualBasic.ChrW(32)
        '
        'BOpenFile
        '
        Me.BOpenFile.Location = New System.Drawing.Point(611, 105)
        Me.BOpenFile.Name = "BOpenFile"
        Me.BOpenFile.Size = New System.Drawing.Size(75, 23)
        Me.BOpenFile.TabIndex = 2
        Me.BOpenFile.Text = "Open file..."
        Me.BOpenFile.UseVisualStyleBackColor = True
        '
        'TBStatisticsFile
        '
        Me.TBStatisticsFile.Location = New System.Drawing.Point(12, 182)
        Me.TBStatisticsFile.Name = "TBStatisticsFile"
        Me.TBStatisticsFile.Size = New System.Drawing.Size(593, 20)
        Me.TBStatisticsFile.TabIndex = 3
        Me.TBStatisticsFile.Text = "D:\ExsiccateFiles\6k_Char7MB.csv"
        '
        'BStatisticsFile
        '
        Me.BStatisticsFile.Location = New System.Drawing.Point(611, 179)
        Me.BStatisticsFile.Name = "BStatisticsFile"
        Me.BStatisticsFile.Size = New System.Drawing.Size(75, 23)
        Me.BStatisticsFile.TabIndex = 4
        Me.BStatisticsFile.Text = "Stats file..."
        Me.BStatisticsFile.UseVisualStyleBackColor = True
        '
        'LStatisticsFile
        '
        Me.LStatisticsFile.AutoSize = True
        Me.LStatisticsFile.Location = New System.Drawing.Point(14, 164)
        Me.LStatisticsFile.Name = "LStatisticsFile"
        Me.LStatisticsFile.Size = New System.Drawing.Size(500, 13)
        Me.LStatisticsFile.TabIndex = 5
        Me.LStatisticsFile.Text = "File name where the results will be saved. Result file is a *.csv file. If *.csv f" & _
    "ile is an input result is *.txt file." & Global.Microsoft.VisualBasic.ChrW(32)
        '
        'BRunStatistics
        '
        Me.BRunStatistics.Location = New System.Drawing.Point(611, 231)
        Me.BRunStatistics.Name = "BRunStatistics"
        Me.BRunStatistics.Size = New System.Drawing.Size(75, 23)
        Me.BRunStatistics.TabIndex = 6
        Me.BRunStatistics.Text = "Run"
        Me.BRunStatistics.UseVisualStyleBackColor = True
        '
        'CBAutoName
        '
        Me.CBAutoName.AutoSize = True
        Me.CBAutoName.Checked = True
        Me.CBAutoName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBAutoName.Location = New System.Drawing.Point(12, 208)
        Me.CBAutoName.Name = "CBAutoName"
        Me.CBAutoName.Size = New System.Drawing.Size(271, 17)
        Me.CBAutoName.TabIndex = 7
        Me.CBAutoName.Text = "Please keep same name of file (different extension)." & Global.Microsoft.VisualBasic.ChrW(32)
        Me.CBAutoName.UseVisualStyleBackColor = True
        '
        'LInfo01
        '
        Me.LInfo01.Location = New System.Drawing.Point(18, 11)
        Me.LInfo01.Name = "LInfo01"
        Me.LInfo01.Size = New System.Drawing.Size(668, 72)
        Me.LInfo01.TabIndex = 8
        Me.LInfo01.Text = resources.GetString("LInfo01.Text")
        '
        'LInfo02
        '
        Me.LInfo02.AutoSize = True
        Me.LInfo02.Location = New System.Drawing.Point(16, 138)
        Me.LInfo02.Name = "LInfo02"
        Me.LInfo02.Size = New System.Drawing.Size(408, 13)
        Me.LInfo02.TabIndex = 9
        Me.LInfo02.Text = "Program makes additional file with extension *.tmpbin that is deleted after compl" & _
    "etion." & Global.Microsoft.VisualBasic.ChrW(32)
        '
        'TBTmpFile
        '
        Me.TBTmpFile.Location = New System.Drawing.Point(430, 135)
        Me.TBTmpFile.Name = "TBTmpFile"
        Me.TBTmpFile.Size = New System.Drawing.Size(256, 20)
        Me.TBTmpFile.TabIndex = 10
        Me.TBTmpFile.Text = "D:\ExsiccateFiles\6k_Char7MB.tmpbin"
        Me.TBTmpFile.Visible = False
        '
        'LDone
        '
        Me.LDone.AutoSize = True
        Me.LDone.Location = New System.Drawing.Point(388, 231)
        Me.LDone.Name = "LDone"
        Me.LDone.Size = New System.Drawing.Size(126, 13)
        Me.LDone.TabIndex = 11
        Me.LDone.Text = "Your file is in x% random." & Global.Microsoft.VisualBasic.ChrW(32)
        Me.LDone.Visible = False
        '
        'CBAdvanced
        '
        Me.CBAdvanced.AutoSize = True
        Me.CBAdvanced.Location = New System.Drawing.Point(12, 231)
        Me.CBAdvanced.Name = "CBAdvanced"
        Me.CBAdvanced.Size = New System.Drawing.Size(181, 17)
        Me.CBAdvanced.TabIndex = 12
        Me.CBAdvanced.Text = "Please make advanced statistics"
        Me.CBAdvanced.UseVisualStyleBackColor = True
        '
        'CBOnlyMemory
        '
        Me.CBOnlyMemory.AutoSize = True
        Me.CBOnlyMemory.Checked = True
        Me.CBOnlyMemory.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBOnlyMemory.Location = New System.Drawing.Point(199, 231)
        Me.CBOnlyMemory.Name = "CBOnlyMemory"
        Me.CBOnlyMemory.Size = New System.Drawing.Size(118, 17)
        Me.CBOnlyMemory.TabIndex = 14
        Me.CBOnlyMemory.Text = "Do not make a file." & Global.Microsoft.VisualBasic.ChrW(32)
        Me.CBOnlyMemory.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(698, 266)
        Me.Controls.Add(Me.CBOnlyMemory)
        Me.Controls.Add(Me.CBAdvanced)
        Me.Controls.Add(Me.LDone)
        Me.Controls.Add(Me.TBTmpFile)
        Me.Controls.Add(Me.LInfo02)
        Me.Controls.Add(Me.LInfo01)
        Me.Controls.Add(Me.CBAutoName)
        Me.Controls.Add(Me.BRunStatistics)
        Me.Controls.Add(Me.LStatisticsFile)
        Me.Controls.Add(Me.BStatisticsFile)
        Me.Controls.Add(Me.TBStatisticsFile)
        Me.Controls.Add(Me.BOpenFile)
        Me.Controls.Add(Me.LOpenFile)
        Me.Controls.Add(Me.TBOpenFile)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "Rand-O-meteR"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TBOpenFile As System.Windows.Forms.TextBox
    Friend WithEvents LOpenFile As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents BOpenFile As System.Windows.Forms.Button
    Friend WithEvents TBStatisticsFile As System.Windows.Forms.TextBox
    Friend WithEvents BStatisticsFile As System.Windows.Forms.Button
    Friend WithEvents LStatisticsFile As System.Windows.Forms.Label
    Friend WithEvents BRunStatistics As System.Windows.Forms.Button
    Friend WithEvents CBAutoName As System.Windows.Forms.CheckBox
    Friend WithEvents LInfo01 As System.Windows.Forms.Label
    Friend WithEvents LInfo02 As System.Windows.Forms.Label
    Friend WithEvents TBTmpFile As System.Windows.Forms.TextBox
    Friend WithEvents LDone As System.Windows.Forms.Label
    Friend WithEvents CBAdvanced As System.Windows.Forms.CheckBox
    Friend WithEvents CBOnlyMemory As System.Windows.Forms.CheckBox
End Class
