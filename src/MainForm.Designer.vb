<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbFilter = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.cbLang = New System.Windows.Forms.ComboBox()
        Me.btnSelNon = New System.Windows.Forms.Button()
        Me.btnSelInv = New System.Windows.Forms.Button()
        Me.btnSelAll = New System.Windows.Forms.Button()
        Me.btnRevert = New System.Windows.Forms.Button()
        Me.ttInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.cbSelectedFilter = New System.Windows.Forms.CheckBox()
        Me.lvSites = New OnlineVideos_SiteManager.FlickerFreeListView()
        Me.chName = New System.Windows.Forms.ColumnHeader()
        Me.chDescription = New System.Windows.Forms.ColumnHeader()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Filters"
        '
        'tbFilter
        '
        Me.tbFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbFilter.Location = New System.Drawing.Point(56, 12)
        Me.tbFilter.Name = "tbFilter"
        Me.tbFilter.Size = New System.Drawing.Size(482, 23)
        Me.tbFilter.TabIndex = 2
        Me.ttInfo.SetToolTip(Me.tbFilter, "Filter sites by keywords found in their name or description")
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(581, 528)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(662, 528)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'cbLang
        '
        Me.cbLang.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLang.FormattingEnabled = True
        Me.cbLang.Location = New System.Drawing.Point(544, 12)
        Me.cbLang.Name = "cbLang"
        Me.cbLang.Size = New System.Drawing.Size(143, 23)
        Me.cbLang.Sorted = True
        Me.cbLang.TabIndex = 5
        Me.ttInfo.SetToolTip(Me.cbLang, "Filter sites by language")
        '
        'btnSelNon
        '
        Me.btnSelNon.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelNon.Image = My.Resources.Resources.select_non
        Me.btnSelNon.Location = New System.Drawing.Point(712, 103)
        Me.btnSelNon.Name = "btnSelNon"
        Me.btnSelNon.Size = New System.Drawing.Size(25, 25)
        Me.btnSelNon.TabIndex = 6
        Me.ttInfo.SetToolTip(Me.btnSelNon, "Enable None")
        Me.btnSelNon.UseMnemonic = False
        Me.btnSelNon.UseVisualStyleBackColor = True
        '
        'btnSelInv
        '
        Me.btnSelInv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelInv.Image = My.Resources.Resources.select_inv
        Me.btnSelInv.Location = New System.Drawing.Point(712, 72)
        Me.btnSelInv.Name = "btnSelInv"
        Me.btnSelInv.Size = New System.Drawing.Size(25, 25)
        Me.btnSelInv.TabIndex = 6
        Me.ttInfo.SetToolTip(Me.btnSelInv, "Enable Inverse")
        Me.btnSelInv.UseMnemonic = False
        Me.btnSelInv.UseVisualStyleBackColor = True
        '
        'btnSelAll
        '
        Me.btnSelAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelAll.Image = My.Resources.Resources.select_all
        Me.btnSelAll.Location = New System.Drawing.Point(712, 41)
        Me.btnSelAll.Name = "btnSelAll"
        Me.btnSelAll.Size = New System.Drawing.Size(25, 25)
        Me.btnSelAll.TabIndex = 6
        Me.ttInfo.SetToolTip(Me.btnSelAll, "Enable All")
        Me.btnSelAll.UseMnemonic = False
        Me.btnSelAll.UseVisualStyleBackColor = True
        '
        'btnRevert
        '
        Me.btnRevert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRevert.Location = New System.Drawing.Point(12, 528)
        Me.btnRevert.Name = "btnRevert"
        Me.btnRevert.Size = New System.Drawing.Size(75, 23)
        Me.btnRevert.TabIndex = 7
        Me.btnRevert.Text = "Revert"
        Me.ttInfo.SetToolTip(Me.btnRevert, "Reload OnlineVideos configuration")
        Me.btnRevert.UseVisualStyleBackColor = True
        '
        'ttInfo
        '
        Me.ttInfo.IsBalloon = True
        '
        'cbSelectedFilter
        '
        Me.cbSelectedFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbSelectedFilter.AutoCheck = False
        Me.cbSelectedFilter.AutoSize = True
        Me.cbSelectedFilter.Checked = True
        Me.cbSelectedFilter.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.cbSelectedFilter.Location = New System.Drawing.Point(693, 18)
        Me.cbSelectedFilter.Name = "cbSelectedFilter"
        Me.cbSelectedFilter.Size = New System.Drawing.Size(15, 14)
        Me.cbSelectedFilter.TabIndex = 8
        Me.ttInfo.SetToolTip(Me.cbSelectedFilter, "Filter sites by their enabled state")
        Me.cbSelectedFilter.UseVisualStyleBackColor = True
        '
        'lvSites
        '
        Me.lvSites.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvSites.CheckBoxes = True
        Me.lvSites.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chName, Me.chDescription})
        Me.lvSites.FullRowSelect = True
        Me.lvSites.GridLines = True
        Me.lvSites.LabelEdit = True
        Me.lvSites.Location = New System.Drawing.Point(12, 41)
        Me.lvSites.Name = "lvSites"
        Me.lvSites.Size = New System.Drawing.Size(694, 481)
        Me.lvSites.TabIndex = 0
        Me.lvSites.UseCompatibleStateImageBehavior = False
        Me.lvSites.View = System.Windows.Forms.View.Details
        '
        'chName
        '
        Me.chName.Text = "Name"
        '
        'chDescription
        '
        Me.chDescription.Text = "Description"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(749, 563)
        Me.Controls.Add(Me.cbSelectedFilter)
        Me.Controls.Add(Me.btnRevert)
        Me.Controls.Add(Me.btnSelNon)
        Me.Controls.Add(Me.btnSelInv)
        Me.Controls.Add(Me.btnSelAll)
        Me.Controls.Add(Me.cbLang)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.tbFilter)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lvSites)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MainForm"
        Me.Text = "OnlineVideos SiteManager"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvSites As OnlineVideos_SiteManager.FlickerFreeListView
    Friend WithEvents chName As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbFilter As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents cbLang As System.Windows.Forms.ComboBox
    Friend WithEvents btnSelAll As System.Windows.Forms.Button
    Friend WithEvents btnSelInv As System.Windows.Forms.Button
    Friend WithEvents btnSelNon As System.Windows.Forms.Button
    Friend WithEvents btnRevert As System.Windows.Forms.Button
    Friend WithEvents ttInfo As System.Windows.Forms.ToolTip
    Friend WithEvents cbSelectedFilter As System.Windows.Forms.CheckBox

End Class
