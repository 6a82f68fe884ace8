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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.btnDeleteCookies = New System.Windows.Forms.Button()
        Me.cmdGoBack = New System.Windows.Forms.Button()
        Me.cmdGetAndSetIEVer = New System.Windows.Forms.Button()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.txtURL = New System.Windows.Forms.TextBox()
        Me.cmdGoForward = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.txtAcquiredSpeedLevel = New System.Windows.Forms.TextBox()
        Me.txtAcquiredPowerState = New System.Windows.Forms.TextBox()
        Me.txtAcquiredMuteState = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblApplicationName = New System.Windows.Forms.Label()
        Me.grpConnectionDetails = New System.Windows.Forms.GroupBox()
        Me.tboxLorveraChaturbateStatus = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lblInstructions = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.grpConnectionDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(687, 634)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(692, 442)
        Me.RichTextBox1.TabIndex = 1
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.Visible = False
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(15, 55)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(21, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(1088, 566)
        Me.WebBrowser1.TabIndex = 2
        Me.WebBrowser1.Url = New System.Uri("about:blank", System.UriKind.Absolute)
        '
        'btnDeleteCookies
        '
        Me.btnDeleteCookies.Location = New System.Drawing.Point(21, 315)
        Me.btnDeleteCookies.Name = "btnDeleteCookies"
        Me.btnDeleteCookies.Size = New System.Drawing.Size(177, 52)
        Me.btnDeleteCookies.TabIndex = 6
        Me.btnDeleteCookies.Text = "Delete Cookies"
        Me.btnDeleteCookies.UseVisualStyleBackColor = True
        '
        'cmdGoBack
        '
        Me.cmdGoBack.Location = New System.Drawing.Point(15, 8)
        Me.cmdGoBack.Name = "cmdGoBack"
        Me.cmdGoBack.Size = New System.Drawing.Size(62, 38)
        Me.cmdGoBack.TabIndex = 13
        Me.cmdGoBack.Text = "Back"
        Me.cmdGoBack.UseVisualStyleBackColor = True
        '
        'cmdGetAndSetIEVer
        '
        Me.cmdGetAndSetIEVer.Location = New System.Drawing.Point(21, 270)
        Me.cmdGetAndSetIEVer.Name = "cmdGetAndSetIEVer"
        Me.cmdGetAndSetIEVer.Size = New System.Drawing.Size(177, 36)
        Me.cmdGetAndSetIEVer.TabIndex = 14
        Me.cmdGetAndSetIEVer.Text = "Get/Set IE Version"
        Me.cmdGetAndSetIEVer.UseVisualStyleBackColor = True
        '
        'RichTextBox2
        '
        Me.RichTextBox2.Location = New System.Drawing.Point(26, 634)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.Size = New System.Drawing.Size(654, 442)
        Me.RichTextBox2.TabIndex = 18
        Me.RichTextBox2.Text = ""
        Me.RichTextBox2.Visible = False
        '
        'txtURL
        '
        Me.txtURL.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtURL.Location = New System.Drawing.Point(338, 9)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(1009, 35)
        Me.txtURL.TabIndex = 22
        Me.txtURL.Text = "google.com"
        '
        'cmdGoForward
        '
        Me.cmdGoForward.Location = New System.Drawing.Point(82, 8)
        Me.cmdGoForward.Name = "cmdGoForward"
        Me.cmdGoForward.Size = New System.Drawing.Size(88, 38)
        Me.cmdGoForward.TabIndex = 23
        Me.cmdGoForward.Text = "Forward"
        Me.cmdGoForward.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 3000
        '
        'txtAcquiredSpeedLevel
        '
        Me.txtAcquiredSpeedLevel.Location = New System.Drawing.Point(93, 25)
        Me.txtAcquiredSpeedLevel.Name = "txtAcquiredSpeedLevel"
        Me.txtAcquiredSpeedLevel.ReadOnly = True
        Me.txtAcquiredSpeedLevel.Size = New System.Drawing.Size(68, 25)
        Me.txtAcquiredSpeedLevel.TabIndex = 27
        Me.txtAcquiredSpeedLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAcquiredPowerState
        '
        Me.txtAcquiredPowerState.Location = New System.Drawing.Point(120, 115)
        Me.txtAcquiredPowerState.Name = "txtAcquiredPowerState"
        Me.txtAcquiredPowerState.Size = New System.Drawing.Size(50, 25)
        Me.txtAcquiredPowerState.TabIndex = 28
        Me.txtAcquiredPowerState.Visible = False
        '
        'txtAcquiredMuteState
        '
        Me.txtAcquiredMuteState.Location = New System.Drawing.Point(120, 126)
        Me.txtAcquiredMuteState.Name = "txtAcquiredMuteState"
        Me.txtAcquiredMuteState.Size = New System.Drawing.Size(50, 25)
        Me.txtAcquiredMuteState.TabIndex = 29
        Me.txtAcquiredMuteState.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 132)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 20)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Mute State"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 121)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 20)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Power State"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(9, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 19)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Speed"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightGray
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtAcquiredMuteState)
        Me.GroupBox1.Controls.Add(Me.txtAcquiredPowerState)
        Me.GroupBox1.Controls.Add(Me.txtAcquiredSpeedLevel)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(22, 151)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox1.Size = New System.Drawing.Size(176, 102)
        Me.GroupBox1.TabIndex = 33
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Acquired Data"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(9, 67)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 20)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "Samples"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(93, 64)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(68, 25)
        Me.TextBox2.TabIndex = 36
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(21, 373)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(177, 57)
        Me.Button1.TabIndex = 34
        Me.Button1.Text = "Restart"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(178, 8)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(86, 39)
        Me.btnRefresh.TabIndex = 35
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(184, 22)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "Ver: SS-CB-2.00-Beta5"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(22, 748)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(269, 20)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "Data to write to LorveraControl.txt"
        Me.Label3.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(693, 748)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(131, 20)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "InnerHTML Code"
        Me.Label7.Visible = False
        '
        'lblApplicationName
        '
        Me.lblApplicationName.Location = New System.Drawing.Point(19, 18)
        Me.lblApplicationName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblApplicationName.Name = "lblApplicationName"
        Me.lblApplicationName.Size = New System.Drawing.Size(183, 29)
        Me.lblApplicationName.TabIndex = 42
        Me.lblApplicationName.Text = "Application Name"
        '
        'grpConnectionDetails
        '
        Me.grpConnectionDetails.BackColor = System.Drawing.Color.Silver
        Me.grpConnectionDetails.Controls.Add(Me.tboxLorveraChaturbateStatus)
        Me.grpConnectionDetails.Controls.Add(Me.lblApplicationName)
        Me.grpConnectionDetails.Controls.Add(Me.Label2)
        Me.grpConnectionDetails.Controls.Add(Me.Button1)
        Me.grpConnectionDetails.Controls.Add(Me.GroupBox1)
        Me.grpConnectionDetails.Controls.Add(Me.cmdGetAndSetIEVer)
        Me.grpConnectionDetails.Controls.Add(Me.btnDeleteCookies)
        Me.grpConnectionDetails.Location = New System.Drawing.Point(1119, 57)
        Me.grpConnectionDetails.Name = "grpConnectionDetails"
        Me.grpConnectionDetails.Size = New System.Drawing.Size(228, 453)
        Me.grpConnectionDetails.TabIndex = 43
        Me.grpConnectionDetails.TabStop = False
        '
        'tboxLorveraChaturbateStatus
        '
        Me.tboxLorveraChaturbateStatus.BackColor = System.Drawing.Color.Silver
        Me.tboxLorveraChaturbateStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tboxLorveraChaturbateStatus.Location = New System.Drawing.Point(12, 92)
        Me.tboxLorveraChaturbateStatus.Multiline = True
        Me.tboxLorveraChaturbateStatus.Name = "tboxLorveraChaturbateStatus"
        Me.tboxLorveraChaturbateStatus.ReadOnly = True
        Me.tboxLorveraChaturbateStatus.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tboxLorveraChaturbateStatus.Size = New System.Drawing.Size(187, 50)
        Me.tboxLorveraChaturbateStatus.TabIndex = 44
        Me.tboxLorveraChaturbateStatus.Text = "No Lorvera detected on Chaturbate page"
        Me.tboxLorveraChaturbateStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(270, 9)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(57, 37)
        Me.Button2.TabIndex = 44
        Me.Button2.Text = "Go"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'lblInstructions
        '
        Me.lblInstructions.Location = New System.Drawing.Point(13, 634)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(1334, 279)
        Me.lblInstructions.TabIndex = 45
        Me.lblInstructions.Text = resources.GetString("lblInstructions.Text")
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(1119, 509)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(86, 53)
        Me.Button3.TabIndex = 46
        Me.Button3.Text = "TB"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(1119, 568)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(86, 53)
        Me.Button4.TabIndex = 47
        Me.Button4.Text = "PUB"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(1211, 516)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(144, 55)
        Me.Button5.TabIndex = 48
        Me.Button5.Text = "Getsource()"
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(1504, 1122)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.RichTextBox2)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.lblInstructions)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.grpConnectionDetails)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.cmdGoForward)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.cmdGoBack)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Name = "Form1"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Lorvera Chaturbate Monitor"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpConnectionDetails.ResumeLayout(False)
        Me.grpConnectionDetails.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents btnDeleteCookies As System.Windows.Forms.Button
    Friend WithEvents cmdGoBack As System.Windows.Forms.Button
    Friend WithEvents cmdGetAndSetIEVer As System.Windows.Forms.Button
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents cmdGoForward As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents txtAcquiredSpeedLevel As System.Windows.Forms.TextBox
    Friend WithEvents txtAcquiredPowerState As System.Windows.Forms.TextBox
    Friend WithEvents txtAcquiredMuteState As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblApplicationName As System.Windows.Forms.Label
    Friend WithEvents grpConnectionDetails As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents tboxLorveraChaturbateStatus As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
End Class
