Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseServerAdministratorForm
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
        Dim Node1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Start/Stop License Service")
        Dim Node2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("RLM Web Interface")
        Dim Node3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Authorization")
        Dim Node4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("(Computer Name)", New System.Windows.Forms.TreeNode() {Node1, Node2, Node3})
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LicenseServerAdministratorForm))
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.TreeViewMain = New System.Windows.Forms.TreeView()
        Me.TabControlMain = New System.Windows.Forms.TabControl()
        Me.TabPageService = New System.Windows.Forms.TabPage()
        Me.GroupBoxService = New System.Windows.Forms.GroupBox()
        Me.LabelServiceStatus = New System.Windows.Forms.Label()
        Me.LabelServiceStatusHeader = New System.Windows.Forms.Label()
        Me.ButtonStopService = New System.Windows.Forms.Button()
        Me.ButtonStartService = New System.Windows.Forms.Button()
        Me.TabPageRlmWeb = New System.Windows.Forms.TabPage()
        Me.GroupBoxWebInterface = New System.Windows.Forms.GroupBox()
        Me.MaskedTextBoxPort = New System.Windows.Forms.MaskedTextBox()
        Me.LabelPortInformation = New System.Windows.Forms.Label()
        Me.LabelDefaultPort = New System.Windows.Forms.Label()
        Me.LabelWebInterface = New System.Windows.Forms.Label()
        Me.ButtonWebInterface = New System.Windows.Forms.Button()
        Me.TabPageAuthorization = New System.Windows.Forms.TabPage()
        Me.GroupBoxAuthorize = New System.Windows.Forms.GroupBox()
        Me.ButtonDeauthorize = New System.Windows.Forms.Button()
        Me.LabelDeauthorize = New System.Windows.Forms.Label()
        Me.ButtonAuthorizeNow = New System.Windows.Forms.Button()
        Me.LabelAuthorizeInformation = New System.Windows.Forms.Label()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        Me.TabControlMain.SuspendLayout()
        Me.TabPageService.SuspendLayout()
        Me.GroupBoxService.SuspendLayout()
        Me.TabPageRlmWeb.SuspendLayout()
        Me.GroupBoxWebInterface.SuspendLayout()
        Me.TabPageAuthorization.SuspendLayout()
        Me.GroupBoxAuthorize.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(533, 377)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 4
        Me.ButtonCancel.Text = "&Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Location = New System.Drawing.Point(452, 377)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 3
        Me.ButtonOK.Text = "&OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'SplitContainerMain
        '
        Me.SplitContainerMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainerMain.BackColor = System.Drawing.SystemColors.ControlDark
        Me.SplitContainerMain.Location = New System.Drawing.Point(12, 12)
        Me.SplitContainerMain.Name = "SplitContainerMain"
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainerMain.Panel1.Controls.Add(Me.TreeViewMain)
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainerMain.Panel2.Controls.Add(Me.TabControlMain)
        Me.SplitContainerMain.Size = New System.Drawing.Size(596, 359)
        Me.SplitContainerMain.SplitterDistance = 162
        Me.SplitContainerMain.SplitterWidth = 2
        Me.SplitContainerMain.TabIndex = 0
        '
        'TreeViewMain
        '
        Me.TreeViewMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewMain.FullRowSelect = True
        Me.TreeViewMain.HideSelection = False
        Me.TreeViewMain.Location = New System.Drawing.Point(0, 0)
        Me.TreeViewMain.Name = "TreeViewMain"
        Node1.Name = "NodeLicenseService"
        Node1.Text = "Start/Stop License Service"
        Node2.Name = "NodeWebInterface"
        Node2.Text = "RLM Web Interface"
        Node3.Name = "NodeAuthorization"
        Node3.Text = "Authorization"
        Node4.Name = "NodeMain"
        Node4.Text = "(Computer Name)"
        Me.TreeViewMain.Nodes.AddRange(New System.Windows.Forms.TreeNode() {Node4})
        Me.TreeViewMain.Size = New System.Drawing.Size(162, 359)
        Me.TreeViewMain.TabIndex = 0
        '
        'TabControlMain
        '
        Me.TabControlMain.Controls.Add(Me.TabPageService)
        Me.TabControlMain.Controls.Add(Me.TabPageRlmWeb)
        Me.TabControlMain.Controls.Add(Me.TabPageAuthorization)
        Me.TabControlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlMain.Location = New System.Drawing.Point(0, 0)
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.SelectedIndex = 0
        Me.TabControlMain.Size = New System.Drawing.Size(432, 359)
        Me.TabControlMain.TabIndex = 0
        '
        'TabPageService
        '
        Me.TabPageService.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageService.Controls.Add(Me.GroupBoxService)
        Me.TabPageService.Location = New System.Drawing.Point(4, 22)
        Me.TabPageService.Name = "TabPageService"
        Me.TabPageService.Size = New System.Drawing.Size(424, 333)
        Me.TabPageService.TabIndex = 0
        Me.TabPageService.Text = "License Service"
        '
        'GroupBoxService
        '
        Me.GroupBoxService.Controls.Add(Me.LabelServiceStatus)
        Me.GroupBoxService.Controls.Add(Me.LabelServiceStatusHeader)
        Me.GroupBoxService.Controls.Add(Me.ButtonStopService)
        Me.GroupBoxService.Controls.Add(Me.ButtonStartService)
        Me.GroupBoxService.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxService.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxService.Name = "GroupBoxService"
        Me.GroupBoxService.Size = New System.Drawing.Size(424, 333)
        Me.GroupBoxService.TabIndex = 0
        Me.GroupBoxService.TabStop = False
        Me.GroupBoxService.Text = "Start/Stop License Service:"
        '
        'LabelServiceStatus
        '
        Me.LabelServiceStatus.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LabelServiceStatus.AutoSize = True
        Me.LabelServiceStatus.Location = New System.Drawing.Point(231, 97)
        Me.LabelServiceStatus.Name = "LabelServiceStatus"
        Me.LabelServiceStatus.Size = New System.Drawing.Size(47, 13)
        Me.LabelServiceStatus.TabIndex = 3
        Me.LabelServiceStatus.Text = "Stopped"
        '
        'LabelServiceStatusHeader
        '
        Me.LabelServiceStatusHeader.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LabelServiceStatusHeader.AutoSize = True
        Me.LabelServiceStatusHeader.Location = New System.Drawing.Point(146, 97)
        Me.LabelServiceStatusHeader.Name = "LabelServiceStatusHeader"
        Me.LabelServiceStatusHeader.Size = New System.Drawing.Size(79, 13)
        Me.LabelServiceStatusHeader.TabIndex = 2
        Me.LabelServiceStatusHeader.Text = "Service Status:"
        '
        'ButtonStopService
        '
        Me.ButtonStopService.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ButtonStopService.Location = New System.Drawing.Point(244, 52)
        Me.ButtonStopService.Name = "ButtonStopService"
        Me.ButtonStopService.Size = New System.Drawing.Size(75, 23)
        Me.ButtonStopService.TabIndex = 1
        Me.ButtonStopService.Text = "Stop"
        Me.ButtonStopService.UseVisualStyleBackColor = True
        '
        'ButtonStartService
        '
        Me.ButtonStartService.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ButtonStartService.Location = New System.Drawing.Point(107, 52)
        Me.ButtonStartService.Name = "ButtonStartService"
        Me.ButtonStartService.Size = New System.Drawing.Size(75, 23)
        Me.ButtonStartService.TabIndex = 0
        Me.ButtonStartService.Text = "Start"
        Me.ButtonStartService.UseVisualStyleBackColor = True
        '
        'TabPageRlmWeb
        '
        Me.TabPageRlmWeb.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageRlmWeb.Controls.Add(Me.GroupBoxWebInterface)
        Me.TabPageRlmWeb.Location = New System.Drawing.Point(4, 22)
        Me.TabPageRlmWeb.Name = "TabPageRlmWeb"
        Me.TabPageRlmWeb.Size = New System.Drawing.Size(424, 333)
        Me.TabPageRlmWeb.TabIndex = 0
        Me.TabPageRlmWeb.Text = "RLM Web Interface"
        '
        'GroupBoxWebInterface
        '
        Me.GroupBoxWebInterface.Controls.Add(Me.MaskedTextBoxPort)
        Me.GroupBoxWebInterface.Controls.Add(Me.LabelPortInformation)
        Me.GroupBoxWebInterface.Controls.Add(Me.LabelDefaultPort)
        Me.GroupBoxWebInterface.Controls.Add(Me.LabelWebInterface)
        Me.GroupBoxWebInterface.Controls.Add(Me.ButtonWebInterface)
        Me.GroupBoxWebInterface.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxWebInterface.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxWebInterface.Name = "GroupBoxWebInterface"
        Me.GroupBoxWebInterface.Size = New System.Drawing.Size(424, 333)
        Me.GroupBoxWebInterface.TabIndex = 1
        Me.GroupBoxWebInterface.TabStop = False
        Me.GroupBoxWebInterface.Text = "RLM Web Interface:"
        '
        'MaskedTextBoxPort
        '
        Me.MaskedTextBoxPort.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.MaskedTextBoxPort.Location = New System.Drawing.Point(241, 61)
        Me.MaskedTextBoxPort.Mask = "00000"
        Me.MaskedTextBoxPort.Name = "MaskedTextBoxPort"
        Me.MaskedTextBoxPort.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.MaskedTextBoxPort.Size = New System.Drawing.Size(86, 20)
        Me.MaskedTextBoxPort.TabIndex = 5
        Me.MaskedTextBoxPort.Text = "5054"
        Me.MaskedTextBoxPort.ValidatingType = GetType(Integer)
        '
        'LabelPortInformation
        '
        Me.LabelPortInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelPortInformation.Location = New System.Drawing.Point(34, 16)
        Me.LabelPortInformation.Name = "LabelPortInformation"
        Me.LabelPortInformation.Size = New System.Drawing.Size(359, 43)
        Me.LabelPortInformation.TabIndex = 0
        Me.LabelPortInformation.Text = "If the License Server Administrator is started without any parameters, the web in" & _
    "terface runs on port 5054."
        '
        'LabelDefaultPort
        '
        Me.LabelDefaultPort.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LabelDefaultPort.AutoSize = True
        Me.LabelDefaultPort.Location = New System.Drawing.Point(114, 64)
        Me.LabelDefaultPort.Name = "LabelDefaultPort"
        Me.LabelDefaultPort.Size = New System.Drawing.Size(100, 13)
        Me.LabelDefaultPort.TabIndex = 1
        Me.LabelDefaultPort.Text = "Web Interface Port:"
        '
        'LabelWebInterface
        '
        Me.LabelWebInterface.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelWebInterface.Location = New System.Drawing.Point(6, 106)
        Me.LabelWebInterface.Name = "LabelWebInterface"
        Me.LabelWebInterface.Size = New System.Drawing.Size(412, 66)
        Me.LabelWebInterface.TabIndex = 3
        Me.LabelWebInterface.Text = "To perform license server administration tasks click the Launch RLM Web Interface" & _
    " button below.  The web interface is used to administer concurrent licensing func" & _
    "tions."
        '
        'ButtonWebInterface
        '
        Me.ButtonWebInterface.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ButtonWebInterface.Location = New System.Drawing.Point(117, 175)
        Me.ButtonWebInterface.Name = "ButtonWebInterface"
        Me.ButtonWebInterface.Size = New System.Drawing.Size(210, 23)
        Me.ButtonWebInterface.TabIndex = 4
        Me.ButtonWebInterface.Text = "Launch RLM Web Interface..."
        Me.ButtonWebInterface.UseVisualStyleBackColor = True
        '
        'TabPageAuthorization
        '
        Me.TabPageAuthorization.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageAuthorization.Controls.Add(Me.GroupBoxAuthorize)
        Me.TabPageAuthorization.Location = New System.Drawing.Point(4, 22)
        Me.TabPageAuthorization.Name = "TabPageAuthorization"
        Me.TabPageAuthorization.Size = New System.Drawing.Size(424, 333)
        Me.TabPageAuthorization.TabIndex = 0
        Me.TabPageAuthorization.Text = "Authorization"
        '
        'GroupBoxAuthorize
        '
        Me.GroupBoxAuthorize.Controls.Add(Me.ButtonDeauthorize)
        Me.GroupBoxAuthorize.Controls.Add(Me.LabelDeauthorize)
        Me.GroupBoxAuthorize.Controls.Add(Me.ButtonAuthorizeNow)
        Me.GroupBoxAuthorize.Controls.Add(Me.LabelAuthorizeInformation)
        Me.GroupBoxAuthorize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxAuthorize.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxAuthorize.Name = "GroupBoxAuthorize"
        Me.GroupBoxAuthorize.Size = New System.Drawing.Size(424, 333)
        Me.GroupBoxAuthorize.TabIndex = 0
        Me.GroupBoxAuthorize.TabStop = False
        Me.GroupBoxAuthorize.Text = "Authorize Products:"
        '
        'ButtonDeauthorize
        '
        Me.ButtonDeauthorize.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonDeauthorize.Location = New System.Drawing.Point(12, 304)
        Me.ButtonDeauthorize.Name = "ButtonDeauthorize"
        Me.ButtonDeauthorize.Size = New System.Drawing.Size(90, 23)
        Me.ButtonDeauthorize.TabIndex = 3
        Me.ButtonDeauthorize.Text = "Deauthorize"
        Me.ButtonDeauthorize.UseVisualStyleBackColor = True
        '
        'LabelDeauthorize
        '
        Me.LabelDeauthorize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelDeauthorize.Location = New System.Drawing.Point(9, 264)
        Me.LabelDeauthorize.Name = "LabelDeauthorize"
        Me.LabelDeauthorize.Size = New System.Drawing.Size(409, 34)
        Me.LabelDeauthorize.TabIndex = 2
        Me.LabelDeauthorize.Text = "To deauthorize the licenses on this server click the button below:"
        '
        'ButtonAuthorizeNow
        '
        Me.ButtonAuthorizeNow.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ButtonAuthorizeNow.Location = New System.Drawing.Point(134, 87)
        Me.ButtonAuthorizeNow.Name = "ButtonAuthorizeNow"
        Me.ButtonAuthorizeNow.Size = New System.Drawing.Size(173, 32)
        Me.ButtonAuthorizeNow.TabIndex = 1
        Me.ButtonAuthorizeNow.Text = "Authorize Now..."
        Me.ButtonAuthorizeNow.UseVisualStyleBackColor = True
        '
        'LabelAuthorizeInformation
        '
        Me.LabelAuthorizeInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelAuthorizeInformation.Location = New System.Drawing.Point(6, 16)
        Me.LabelAuthorizeInformation.Name = "LabelAuthorizeInformation"
        Me.LabelAuthorizeInformation.Size = New System.Drawing.Size(412, 59)
        Me.LabelAuthorizeInformation.TabIndex = 0
        Me.LabelAuthorizeInformation.Text = "To use concurrent licensed products, you must first authorize them on your licens" & _
    "e server and start the service."
        '
        'LicenseServerAdministratorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(620, 412)
        Me.Controls.Add(Me.SplitContainerMain)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "LicenseServerAdministratorForm"
        Me.Text = "License Server Administrator"
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        Me.SplitContainerMain.ResumeLayout(False)
        Me.TabControlMain.ResumeLayout(False)
        Me.TabPageService.ResumeLayout(False)
        Me.GroupBoxService.ResumeLayout(False)
        Me.GroupBoxService.PerformLayout()
        Me.TabPageRlmWeb.ResumeLayout(False)
        Me.GroupBoxWebInterface.ResumeLayout(False)
        Me.GroupBoxWebInterface.PerformLayout()
        Me.TabPageAuthorization.ResumeLayout(False)
        Me.GroupBoxAuthorize.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents SplitContainerMain As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeViewMain As System.Windows.Forms.TreeView
    Friend WithEvents GroupBoxWebInterface As GroupBox
    Friend WithEvents GroupBoxAuthorize As GroupBox
    Friend WithEvents LabelAuthorizeInformation As Label
    Friend WithEvents ButtonAuthorizeNow As Button
    Friend WithEvents LabelWebInterface As Label
    Friend WithEvents ButtonWebInterface As Button
    Friend WithEvents GroupBoxService As GroupBox
    Friend WithEvents LabelServiceStatus As Label
    Friend WithEvents LabelServiceStatusHeader As Label
    Friend WithEvents ButtonStopService As Button
    Friend WithEvents ButtonStartService As Button
    Friend WithEvents LabelDefaultPort As Label
    Friend WithEvents LabelPortInformation As Label
    Friend WithEvents MaskedTextBoxPort As MaskedTextBox
    Friend WithEvents ButtonDeauthorize As Button
    Friend WithEvents LabelDeauthorize As Label
    Friend WithEvents TabControlMain As TabControl
    Friend WithEvents TabPageService As TabPage
    Friend WithEvents TabPageRlmWeb As TabPage
    Friend WithEvents TabPageAuthorization As TabPage
End Class
