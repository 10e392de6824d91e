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
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.lblPath = New System.Windows.Forms.Label()
        Me.lstboxResults = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstboxImport = New System.Windows.Forms.ListBox()
        Me.tmrTryAgain = New System.Windows.Forms.Timer(Me.components)
        Me.btnSettings = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.LabelSync = New System.Windows.Forms.Label()
        Me.tmrImport = New System.Windows.Forms.Timer(Me.components)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPath
        '
        Me.lblPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPath.BackColor = System.Drawing.Color.White
        Me.lblPath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPath.Location = New System.Drawing.Point(384, 31)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.Size = New System.Drawing.Size(304, 23)
        Me.lblPath.TabIndex = 1
        Me.lblPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstboxResults
        '
        Me.lstboxResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstboxResults.FormattingEnabled = True
        Me.lstboxResults.Location = New System.Drawing.Point(0, 0)
        Me.lstboxResults.Name = "lstboxResults"
        Me.lstboxResults.Size = New System.Drawing.Size(369, 334)
        Me.lstboxResults.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(381, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Import Path"
        '
        'lstboxImport
        '
        Me.lstboxImport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstboxImport.FormattingEnabled = True
        Me.lstboxImport.Location = New System.Drawing.Point(0, 0)
        Me.lstboxImport.Name = "lstboxImport"
        Me.lstboxImport.Size = New System.Drawing.Size(305, 334)
        Me.lstboxImport.TabIndex = 4
        '
        'tmrTryAgain
        '
        Me.tmrTryAgain.Interval = 60000
        '
        'btnSettings
        '
        Me.btnSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSettings.Location = New System.Drawing.Point(578, 398)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(112, 44)
        Me.btnSettings.TabIndex = 6
        Me.btnSettings.Text = "Settings"
        Me.btnSettings.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(12, 58)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstboxResults)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lstboxImport)
        Me.SplitContainer1.Size = New System.Drawing.Size(678, 334)
        Me.SplitContainer1.SplitterDistance = 369
        Me.SplitContainer1.TabIndex = 7
        '
        'LabelSync
        '
        Me.LabelSync.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelSync.AutoSize = True
        Me.LabelSync.BackColor = System.Drawing.Color.Red
        Me.LabelSync.ForeColor = System.Drawing.Color.White
        Me.LabelSync.Location = New System.Drawing.Point(12, 426)
        Me.LabelSync.Name = "LabelSync"
        Me.LabelSync.Size = New System.Drawing.Size(116, 13)
        Me.LabelSync.TabIndex = 8
        Me.LabelSync.Text = "Performing Folder Sync"
        Me.LabelSync.Visible = False
        '
        'tmrImport
        '
        Me.tmrImport.Enabled = True
        Me.tmrImport.Interval = 20000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.ImportEnginev4.My.Resources.Resources.bg
        Me.ClientSize = New System.Drawing.Size(702, 448)
        Me.Controls.Add(Me.LabelSync)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.btnSettings)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblPath)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.Text = "Brasatec - Enterprise Site Server"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblPath As System.Windows.Forms.Label
    Friend WithEvents lstboxResults As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstboxImport As System.Windows.Forms.ListBox
    Friend WithEvents tmrTryAgain As System.Windows.Forms.Timer
    Friend WithEvents btnSettings As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents LabelSync As System.Windows.Forms.Label
    Friend WithEvents tmrImport As System.Windows.Forms.Timer
End Class
