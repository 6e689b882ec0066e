<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Desktop
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Desktop))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.NormalMode = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ScrollBars = New System.Windows.Forms.ToolStripButton
        Me.Borders = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.AutoHide = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.Time_AutoRef = New System.Windows.Forms.ToolStripTextBox
        Me.Type_AutoRef = New System.Windows.Forms.ToolStripTextBox
        Me.AutoRef = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.CloseDesktop = New System.Windows.Forms.ToolStripButton
        Me.RemoveItem = New System.Windows.Forms.ToolStripButton
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.TopBar = New System.Windows.Forms.Label
        Me.BackgroundWorker = New System.ComponentModel.BackgroundWorker
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NormalMode, Me.ToolStripSeparator1, Me.ToolStripButton1, Me.ToolStripSeparator5, Me.ScrollBars, Me.Borders, Me.ToolStripSeparator2, Me.AutoHide, Me.ToolStripSeparator3, Me.Time_AutoRef, Me.Type_AutoRef, Me.AutoRef, Me.ToolStripSeparator4, Me.CloseDesktop, Me.RemoveItem})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(482, 25)
        Me.ToolStrip.TabIndex = 0
        Me.ToolStrip.Text = "ToolStrip"
        '
        'NormalMode
        '
        Me.NormalMode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.NormalMode.Image = CType(resources.GetObject("NormalMode.Image"), System.Drawing.Image)
        Me.NormalMode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NormalMode.Name = "NormalMode"
        Me.NormalMode.Size = New System.Drawing.Size(113, 22)
        Me.NormalMode.Text = "Open in New Window"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(49, 22)
        Me.ToolStripButton1.Text = "Refresh"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ScrollBars
        '
        Me.ScrollBars.Checked = True
        Me.ScrollBars.CheckOnClick = True
        Me.ScrollBars.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ScrollBars.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ScrollBars.Image = CType(resources.GetObject("ScrollBars.Image"), System.Drawing.Image)
        Me.ScrollBars.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ScrollBars.Name = "ScrollBars"
        Me.ScrollBars.Size = New System.Drawing.Size(60, 22)
        Me.ScrollBars.Text = "Scroll Bars"
        '
        'Borders
        '
        Me.Borders.Checked = True
        Me.Borders.CheckOnClick = True
        Me.Borders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Borders.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Borders.Image = CType(resources.GetObject("Borders.Image"), System.Drawing.Image)
        Me.Borders.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Borders.Name = "Borders"
        Me.Borders.Size = New System.Drawing.Size(48, 22)
        Me.Borders.Text = "Borders"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'AutoHide
        '
        Me.AutoHide.Checked = True
        Me.AutoHide.CheckOnClick = True
        Me.AutoHide.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutoHide.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AutoHide.Image = CType(resources.GetObject("AutoHide.Image"), System.Drawing.Image)
        Me.AutoHide.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AutoHide.Name = "AutoHide"
        Me.AutoHide.Size = New System.Drawing.Size(58, 22)
        Me.AutoHide.Text = "Auto Hide"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'Time_AutoRef
        '
        Me.Time_AutoRef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Time_AutoRef.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.Time_AutoRef.Name = "Time_AutoRef"
        Me.Time_AutoRef.Size = New System.Drawing.Size(20, 25)
        '
        'Type_AutoRef
        '
        Me.Type_AutoRef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Type_AutoRef.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Type_AutoRef.Margin = New System.Windows.Forms.Padding(-1, 0, 1, 0)
        Me.Type_AutoRef.Name = "Type_AutoRef"
        Me.Type_AutoRef.Size = New System.Drawing.Size(15, 25)
        '
        'AutoRef
        '
        Me.AutoRef.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AutoRef.Image = CType(resources.GetObject("AutoRef.Image"), System.Drawing.Image)
        Me.AutoRef.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AutoRef.Name = "AutoRef"
        Me.AutoRef.Size = New System.Drawing.Size(75, 22)
        Me.AutoRef.Text = "Auto Refresh"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 6)
        '
        'CloseDesktop
        '
        Me.CloseDesktop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CloseDesktop.Image = CType(resources.GetObject("CloseDesktop.Image"), System.Drawing.Image)
        Me.CloseDesktop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CloseDesktop.Name = "CloseDesktop"
        Me.CloseDesktop.Size = New System.Drawing.Size(37, 17)
        Me.CloseDesktop.Text = "Close"
        Me.CloseDesktop.ToolTipText = "Exit" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Double Click to Remove Item"
        '
        'RemoveItem
        '
        Me.RemoveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.RemoveItem.Image = CType(resources.GetObject("RemoveItem.Image"), System.Drawing.Image)
        Me.RemoveItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RemoveItem.Name = "RemoveItem"
        Me.RemoveItem.Size = New System.Drawing.Size(75, 17)
        Me.RemoveItem.Text = "&Remove Item"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.AllowWebBrowserDrop = False
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.IsWebBrowserContextMenuEnabled = False
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 25)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.Size = New System.Drawing.Size(482, 310)
        Me.WebBrowser1.TabIndex = 2
        Me.WebBrowser1.WebBrowserShortcutsEnabled = False
        '
        'TopBar
        '
        Me.TopBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopBar.Location = New System.Drawing.Point(0, 25)
        Me.TopBar.Name = "TopBar"
        Me.TopBar.Size = New System.Drawing.Size(482, 1)
        Me.TopBar.TabIndex = 1
        '
        'BackgroundWorker
        '
        '
        'Timer
        '
        '
        'Desktop
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(482, 335)
        Me.Controls.Add(Me.TopBar)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.ToolStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Desktop"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SuperWarrior Browser"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents NormalMode As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ScrollBars As System.Windows.Forms.ToolStripButton
    Friend WithEvents Borders As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AutoHide As System.Windows.Forms.ToolStripButton
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents TopBar As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Time_AutoRef As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents Type_AutoRef As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents AutoRef As System.Windows.Forms.ToolStripButton
    Friend WithEvents BackgroundWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseDesktop As System.Windows.Forms.ToolStripButton
    Friend WithEvents RemoveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator

End Class
