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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.GetStatisticsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MetaverseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowsAzureActiveDirectoryConnectorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActiveDirectoryConnectorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AttributeFlowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetStatisticsToolStripMenuItem, Me.ConfigurationToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(697, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 24)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(697, 579)
        Me.WebBrowser1.TabIndex = 1
        '
        'GetStatisticsToolStripMenuItem
        '
        Me.GetStatisticsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WindowsAzureActiveDirectoryConnectorToolStripMenuItem, Me.ActiveDirectoryConnectorToolStripMenuItem})
        Me.GetStatisticsToolStripMenuItem.Name = "GetStatisticsToolStripMenuItem"
        Me.GetStatisticsToolStripMenuItem.Size = New System.Drawing.Size(86, 20)
        Me.GetStatisticsToolStripMenuItem.Text = "Get Statistics"
        '
        'ConfigurationToolStripMenuItem
        '
        Me.ConfigurationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MetaverseToolStripMenuItem, Me.AttributeFlowToolStripMenuItem})
        Me.ConfigurationToolStripMenuItem.Name = "ConfigurationToolStripMenuItem"
        Me.ConfigurationToolStripMenuItem.Size = New System.Drawing.Size(93, 20)
        Me.ConfigurationToolStripMenuItem.Text = "Configuration"
        '
        'MetaverseToolStripMenuItem
        '
        Me.MetaverseToolStripMenuItem.Name = "MetaverseToolStripMenuItem"
        Me.MetaverseToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.MetaverseToolStripMenuItem.Text = "Metaverse"
        '
        'WindowsAzureActiveDirectoryConnectorToolStripMenuItem
        '
        Me.WindowsAzureActiveDirectoryConnectorToolStripMenuItem.Name = "WindowsAzureActiveDirectoryConnectorToolStripMenuItem"
        Me.WindowsAzureActiveDirectoryConnectorToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.WindowsAzureActiveDirectoryConnectorToolStripMenuItem.Text = "Windows Azure Active Directory Connector"
        '
        'ActiveDirectoryConnectorToolStripMenuItem
        '
        Me.ActiveDirectoryConnectorToolStripMenuItem.Name = "ActiveDirectoryConnectorToolStripMenuItem"
        Me.ActiveDirectoryConnectorToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.ActiveDirectoryConnectorToolStripMenuItem.Text = "Active Directory Connector"
        '
        'AttributeFlowToolStripMenuItem
        '
        Me.AttributeFlowToolStripMenuItem.Name = "AttributeFlowToolStripMenuItem"
        Me.AttributeFlowToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AttributeFlowToolStripMenuItem.Text = "Attribute Flow"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(697, 603)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DirSync Toolbox"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents GetStatisticsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MetaverseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowsAzureActiveDirectoryConnectorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActiveDirectoryConnectorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AttributeFlowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
