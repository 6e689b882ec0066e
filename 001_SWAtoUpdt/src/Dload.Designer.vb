<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dload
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dload))
        Me.Dld1 = New System.Windows.Forms.Panel
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.WebClient = New System.Net.WebClient
        Me.SaveFile = New System.Windows.Forms.SaveFileDialog
        Me.Dld1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Dld1
        '
        Me.Dld1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Dld1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Dld1.Controls.Add(Me.Button3)
        Me.Dld1.Controls.Add(Me.Label3)
        Me.Dld1.Controls.Add(Me.Label2)
        Me.Dld1.Controls.Add(Me.Button2)
        Me.Dld1.Controls.Add(Me.Button1)
        Me.Dld1.Controls.Add(Me.ProgressBar1)
        Me.Dld1.Controls.Add(Me.Label1)
        Me.Dld1.Location = New System.Drawing.Point(0, 0)
        Me.Dld1.Name = "Dld1"
        Me.Dld1.Size = New System.Drawing.Size(364, 85)
        Me.Dld1.TabIndex = 0
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(141, 57)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(70, 21)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "&Open"
        Me.Button3.UseVisualStyleBackColor = False
        Me.Button3.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(222, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(129, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "   "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(55, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(253, 17)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "New update available"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Location = New System.Drawing.Point(286, 57)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(70, 21)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "&Cancel"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(210, 57)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(70, 21)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "&Update"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackColor = System.Drawing.Color.White
        Me.ProgressBar1.Location = New System.Drawing.Point(52, 25)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(259, 23)
        Me.ProgressBar1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(221, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "File:"
        '
        'WebClient
        '
        Me.WebClient.BaseAddress = ""
        Me.WebClient.CachePolicy = Nothing
        Me.WebClient.Credentials = Nothing
        Me.WebClient.Encoding = CType(resources.GetObject("WebClient.Encoding"), System.Text.Encoding)
        Me.WebClient.Headers = CType(resources.GetObject("WebClient.Headers"), System.Net.WebHeaderCollection)
        Me.WebClient.QueryString = CType(resources.GetObject("WebClient.QueryString"), System.Collections.Specialized.NameValueCollection)
        Me.WebClient.UseDefaultCredentials = False
        '
        'Dload
        '
        Me.AcceptButton = Me.Button1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(364, 85)
        Me.Controls.Add(Me.Dld1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(372, 119)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(372, 119)
        Me.Name = "Dload"
        Me.Text = "Auto Update"
        Me.Dld1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Dld1 As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents WebClient As System.Net.WebClient
    Friend WithEvents SaveFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
