<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.lsvPreview = New System.Windows.Forms.ListView
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog
        Me.BrowseButton = New System.Windows.Forms.Button
        Me.butEscapes = New System.Windows.Forms.Button
        Me.butSubstitutions = New System.Windows.Forms.Button
        Me.butClasses = New System.Windows.Forms.Button
        Me.butAssertions = New System.Windows.Forms.Button
        Me.txbHint = New System.Windows.Forms.TextBox
        Me.butQuantifiers = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.butPreview = New System.Windows.Forms.Button
        Me.lblReplace = New System.Windows.Forms.Label
        Me.lblPattern = New System.Windows.Forms.Label
        Me.txbReplace = New System.Windows.Forms.TextBox
        Me.DeleteFiles = New System.Windows.Forms.Button
        Me.txbPattern = New System.Windows.Forms.TextBox
        Me.butApply = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.StoredPatterns = New System.Windows.Forms.ListBox
        Me.butDelete = New System.Windows.Forms.Button
        Me.butUpdate = New System.Windows.Forms.Button
        Me.butAdd = New System.Windows.Forms.Button
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.RefreshButton = New System.Windows.Forms.Button
        Me.AboutButton = New System.Windows.Forms.Button
        Me.butContext = New System.Windows.Forms.Button
        Me.StatusBar = New System.Windows.Forms.StatusBar
        Me.StatusTotal = New System.Windows.Forms.StatusBarPanel
        Me.StatusMatches = New System.Windows.Forms.StatusBarPanel
        Me.StatusMessage = New System.Windows.Forms.StatusBarPanel
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.StatusTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusMatches, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lsvPreview
        '
        Me.lsvPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsvPreview.FullRowSelect = True
        Me.lsvPreview.Location = New System.Drawing.Point(0, 159)
        Me.lsvPreview.Name = "lsvPreview"
        Me.lsvPreview.Size = New System.Drawing.Size(672, 318)
        Me.lsvPreview.TabIndex = 0
        Me.lsvPreview.UseCompatibleStateImageBehavior = False
        Me.lsvPreview.View = System.Windows.Forms.View.Details
        '
        'BrowseButton
        '
        Me.BrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseButton.Location = New System.Drawing.Point(480, 136)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(24, 23)
        Me.BrowseButton.TabIndex = 2
        Me.BrowseButton.Text = "..."
        Me.ToolTip.SetToolTip(Me.BrowseButton, "Choose a path")
        '
        'butEscapes
        '
        Me.butEscapes.Location = New System.Drawing.Point(184, 136)
        Me.butEscapes.Name = "butEscapes"
        Me.butEscapes.Size = New System.Drawing.Size(85, 22)
        Me.butEscapes.TabIndex = 7
        Me.butEscapes.Text = "Escapes"
        '
        'butSubstitutions
        '
        Me.butSubstitutions.Location = New System.Drawing.Point(275, 136)
        Me.butSubstitutions.Name = "butSubstitutions"
        Me.butSubstitutions.Size = New System.Drawing.Size(85, 22)
        Me.butSubstitutions.TabIndex = 9
        Me.butSubstitutions.Text = "Substitutions"
        '
        'butClasses
        '
        Me.butClasses.Location = New System.Drawing.Point(2, 136)
        Me.butClasses.Name = "butClasses"
        Me.butClasses.Size = New System.Drawing.Size(85, 22)
        Me.butClasses.TabIndex = 10
        Me.butClasses.Text = "Characters"
        '
        'butAssertions
        '
        Me.butAssertions.Location = New System.Drawing.Point(366, 136)
        Me.butAssertions.Name = "butAssertions"
        Me.butAssertions.Size = New System.Drawing.Size(85, 22)
        Me.butAssertions.TabIndex = 11
        Me.butAssertions.Text = "Assertions"
        '
        'txbHint
        '
        Me.txbHint.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txbHint.BackColor = System.Drawing.SystemColors.Info
        Me.txbHint.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbHint.Location = New System.Drawing.Point(0, 159)
        Me.txbHint.Multiline = True
        Me.txbHint.Name = "txbHint"
        Me.txbHint.Size = New System.Drawing.Size(672, 318)
        Me.txbHint.TabIndex = 13
        Me.txbHint.Visible = False
        '
        'butQuantifiers
        '
        Me.butQuantifiers.Location = New System.Drawing.Point(93, 136)
        Me.butQuantifiers.Name = "butQuantifiers"
        Me.butQuantifiers.Size = New System.Drawing.Size(85, 22)
        Me.butQuantifiers.TabIndex = 14
        Me.butQuantifiers.Text = "Quantifiers"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.butPreview)
        Me.GroupBox1.Controls.Add(Me.lblReplace)
        Me.GroupBox1.Controls.Add(Me.lblPattern)
        Me.GroupBox1.Controls.Add(Me.txbReplace)
        Me.GroupBox1.Controls.Add(Me.DeleteFiles)
        Me.GroupBox1.Controls.Add(Me.txbPattern)
        Me.GroupBox1.Controls.Add(Me.butApply)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(388, 132)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        '
        'butPreview
        '
        Me.butPreview.Location = New System.Drawing.Point(12, 19)
        Me.butPreview.Name = "butPreview"
        Me.butPreview.Size = New System.Drawing.Size(75, 31)
        Me.butPreview.TabIndex = 17
        Me.butPreview.Text = "Preview"
        '
        'lblReplace
        '
        Me.lblReplace.Location = New System.Drawing.Point(95, 72)
        Me.lblReplace.Name = "lblReplace"
        Me.lblReplace.Size = New System.Drawing.Size(100, 16)
        Me.lblReplace.TabIndex = 16
        Me.lblReplace.Text = "Replace"
        Me.ToolTip.SetToolTip(Me.lblReplace, "Click to clear")
        '
        'lblPattern
        '
        Me.lblPattern.Location = New System.Drawing.Point(95, 20)
        Me.lblPattern.Name = "lblPattern"
        Me.lblPattern.Size = New System.Drawing.Size(100, 16)
        Me.lblPattern.TabIndex = 15
        Me.lblPattern.Text = "Pattern"
        Me.ToolTip.SetToolTip(Me.lblPattern, "Click to clear")
        '
        'txbReplace
        '
        Me.txbReplace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txbReplace.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbReplace.Location = New System.Drawing.Point(93, 91)
        Me.txbReplace.Name = "txbReplace"
        Me.txbReplace.Size = New System.Drawing.Size(289, 26)
        Me.txbReplace.TabIndex = 14
        '
        'DeleteFiles
        '
        Me.DeleteFiles.Location = New System.Drawing.Point(12, 94)
        Me.DeleteFiles.Name = "DeleteFiles"
        Me.DeleteFiles.Size = New System.Drawing.Size(75, 31)
        Me.DeleteFiles.TabIndex = 25
        Me.DeleteFiles.Text = "Delete"
        Me.DeleteFiles.UseVisualStyleBackColor = True
        '
        'txbPattern
        '
        Me.txbPattern.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txbPattern.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbPattern.Location = New System.Drawing.Point(95, 36)
        Me.txbPattern.Name = "txbPattern"
        Me.txbPattern.Size = New System.Drawing.Size(287, 26)
        Me.txbPattern.TabIndex = 13
        '
        'butApply
        '
        Me.butApply.Location = New System.Drawing.Point(12, 56)
        Me.butApply.Name = "butApply"
        Me.butApply.Size = New System.Drawing.Size(75, 31)
        Me.butApply.TabIndex = 18
        Me.butApply.Text = "Rename"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.StoredPatterns)
        Me.GroupBox2.Controls.Add(Me.butDelete)
        Me.GroupBox2.Controls.Add(Me.butUpdate)
        Me.GroupBox2.Controls.Add(Me.butAdd)
        Me.GroupBox2.Location = New System.Drawing.Point(394, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(278, 132)
        Me.GroupBox2.TabIndex = 21
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Stored Patterns"
        '
        'StoredPatterns
        '
        Me.StoredPatterns.FormattingEnabled = True
        Me.StoredPatterns.Location = New System.Drawing.Point(6, 19)
        Me.StoredPatterns.Name = "StoredPatterns"
        Me.StoredPatterns.Size = New System.Drawing.Size(192, 108)
        Me.StoredPatterns.TabIndex = 26
        '
        'butDelete
        '
        Me.butDelete.Location = New System.Drawing.Point(204, 102)
        Me.butDelete.Name = "butDelete"
        Me.butDelete.Size = New System.Drawing.Size(63, 23)
        Me.butDelete.TabIndex = 25
        Me.butDelete.Text = "Delete"
        '
        'butUpdate
        '
        Me.butUpdate.Location = New System.Drawing.Point(204, 60)
        Me.butUpdate.Name = "butUpdate"
        Me.butUpdate.Size = New System.Drawing.Size(63, 23)
        Me.butUpdate.TabIndex = 23
        Me.butUpdate.Text = "Update"
        '
        'butAdd
        '
        Me.butAdd.Location = New System.Drawing.Point(204, 18)
        Me.butAdd.Name = "butAdd"
        Me.butAdd.Size = New System.Drawing.Size(63, 23)
        Me.butAdd.TabIndex = 22
        Me.butAdd.Text = "Add"
        '
        'RefreshButton
        '
        Me.RefreshButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RefreshButton.Image = CType(resources.GetObject("RefreshButton.Image"), System.Drawing.Image)
        Me.RefreshButton.Location = New System.Drawing.Point(510, 136)
        Me.RefreshButton.Name = "RefreshButton"
        Me.RefreshButton.Size = New System.Drawing.Size(24, 23)
        Me.RefreshButton.TabIndex = 24
        Me.ToolTip.SetToolTip(Me.RefreshButton, "Refresh the file list")
        '
        'AboutButton
        '
        Me.AboutButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AboutButton.Image = CType(resources.GetObject("AboutButton.Image"), System.Drawing.Image)
        Me.AboutButton.Location = New System.Drawing.Point(641, 136)
        Me.AboutButton.Name = "AboutButton"
        Me.AboutButton.Size = New System.Drawing.Size(24, 23)
        Me.AboutButton.TabIndex = 31
        Me.ToolTip.SetToolTip(Me.AboutButton, "About NamEx")
        '
        'butContext
        '
        Me.butContext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butContext.Location = New System.Drawing.Point(540, 136)
        Me.butContext.Name = "butContext"
        Me.butContext.Size = New System.Drawing.Size(95, 23)
        Me.butContext.TabIndex = 22
        Me.butContext.Text = "Add Context"
        '
        'StatusBar
        '
        Me.StatusBar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBar.Location = New System.Drawing.Point(0, 478)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusTotal, Me.StatusMatches, Me.StatusMessage})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(672, 24)
        Me.StatusBar.TabIndex = 23
        Me.StatusBar.Text = "StatusBar1"
        '
        'StatusTotal
        '
        Me.StatusTotal.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusTotal.Name = "StatusTotal"
        Me.StatusTotal.Text = "0 Total"
        Me.StatusTotal.Width = 150
        '
        'StatusMatches
        '
        Me.StatusMatches.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusMatches.Name = "StatusMatches"
        Me.StatusMatches.Text = "0 Matches"
        Me.StatusMatches.Width = 150
        '
        'StatusMessage
        '
        Me.StatusMessage.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusMessage.Name = "StatusMessage"
        Me.StatusMessage.Text = "Idle"
        Me.StatusMessage.Width = 355
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(0, 454)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(672, 23)
        Me.ProgressBar.TabIndex = 30
        Me.ProgressBar.Visible = False
        '
        'MainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(672, 502)
        Me.Controls.Add(Me.txbHint)
        Me.Controls.Add(Me.AboutButton)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.lsvPreview)
        Me.Controls.Add(Me.RefreshButton)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.butContext)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.butQuantifiers)
        Me.Controls.Add(Me.butAssertions)
        Me.Controls.Add(Me.butClasses)
        Me.Controls.Add(Me.butSubstitutions)
        Me.Controls.Add(Me.butEscapes)
        Me.Controls.Add(Me.BrowseButton)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MainForm"
        Me.Text = "NamEx"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.StatusTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusMatches, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusMessage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lsvPreview As System.Windows.Forms.ListView
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents butEscapes As System.Windows.Forms.Button
    Friend WithEvents butSubstitutions As System.Windows.Forms.Button
    Friend WithEvents butClasses As System.Windows.Forms.Button
    Friend WithEvents butAssertions As System.Windows.Forms.Button
    Friend WithEvents txbHint As System.Windows.Forms.TextBox
    Friend WithEvents butQuantifiers As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents butPreview As System.Windows.Forms.Button
    Friend WithEvents lblReplace As System.Windows.Forms.Label
    Friend WithEvents lblPattern As System.Windows.Forms.Label
    Friend WithEvents txbReplace As System.Windows.Forms.TextBox
    Friend WithEvents txbPattern As System.Windows.Forms.TextBox
    Friend WithEvents butApply As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents butUpdate As System.Windows.Forms.Button
    Friend WithEvents butAdd As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents butDelete As System.Windows.Forms.Button
    Friend WithEvents butContext As System.Windows.Forms.Button
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents StatusTotal As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusMatches As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StoredPatterns As System.Windows.Forms.ListBox
    Friend WithEvents DeleteFiles As System.Windows.Forms.Button
    Friend WithEvents StatusMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents AboutButton As System.Windows.Forms.Button
    Friend WithEvents RefreshButton As System.Windows.Forms.Button
End Class
