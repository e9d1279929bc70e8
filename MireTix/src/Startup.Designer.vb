Partial Public Class Startup

    'The logon window: the header that holds the panels, the logon fields, the version and message
    'lines and the two buttons. TabPage1 holds the connection options; the code removes it at run time.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PanelHeader = New System.Windows.Forms.Panel()
        Me.PanelConError = New System.Windows.Forms.Panel()
        Me.PanelConnectionStart = New System.Windows.Forms.Panel()
        Me.PanelLogon = New System.Windows.Forms.Panel()
        Me.UserName = New System.Windows.Forms.TextBox()
        Me.Password = New IXRORIOTextBox()
        Me.PictureCapLock1 = New System.Windows.Forms.PictureBox()
        Me.CheckBoxSavePassword = New System.Windows.Forms.CheckBox()
        Me.CheckBoxProxySettings = New System.Windows.Forms.CheckBox()
        Me.LinkLabelProxy = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelResetPassword = New System.Windows.Forms.LinkLabel()
        Me.PictureLogonErr = New System.Windows.Forms.PictureBox()
        Me.LogonSubText = New System.Windows.Forms.Label()
        Me.PanelToken = New System.Windows.Forms.Panel()
        Me.PanelServerList = New System.Windows.Forms.Panel()
        Me.LabelSession = New System.Windows.Forms.Label()
        Me.LabelRemoteMsg = New System.Windows.Forms.Label()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1 = New IXRORIOTabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ColorDeep = New IXRORIOComboBox()
        Me.ScreenSize = New IXRORIOComboBox()
        Me.AudioMap = New IXRORIOComboBox()
        Me.CheckBoxMultiscreen = New System.Windows.Forms.CheckBox()
        Me.PanelHeader.SuspendLayout()
        Me.PanelLogon.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelHeader
        '
        Me.PanelHeader.BackColor = System.Drawing.Color.SteelBlue
        Me.PanelHeader.Controls.Add(Me.PanelLogon)
        Me.PanelHeader.Controls.Add(Me.PanelConError)
        Me.PanelHeader.Controls.Add(Me.PanelConnectionStart)
        Me.PanelHeader.Controls.Add(Me.PanelToken)
        Me.PanelHeader.Controls.Add(Me.PanelServerList)
        Me.PanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.PanelHeader.Name = "PanelHeader"
        Me.PanelHeader.Size = New System.Drawing.Size(420, 260)
        '
        'PanelConError
        '
        Me.PanelConError.Location = New System.Drawing.Point(0, 0)
        Me.PanelConError.Name = "PanelConError"
        Me.PanelConError.Size = New System.Drawing.Size(420, 260)
        '
        'PanelConnectionStart
        '
        Me.PanelConnectionStart.Name = "PanelConnectionStart"
        Me.PanelConnectionStart.Size = New System.Drawing.Size(420, 260)
        '
        'PanelToken
        '
        Me.PanelToken.Name = "PanelToken"
        Me.PanelToken.Size = New System.Drawing.Size(420, 260)
        '
        'PanelServerList
        '
        Me.PanelServerList.Name = "PanelServerList"
        Me.PanelServerList.Size = New System.Drawing.Size(420, 260)
        '
        'PanelLogon
        '
        Me.PanelLogon.Controls.Add(Me.UserName)
        Me.PanelLogon.Controls.Add(Me.Password)
        Me.PanelLogon.Controls.Add(Me.PictureCapLock1)
        Me.PanelLogon.Controls.Add(Me.CheckBoxSavePassword)
        Me.PanelLogon.Controls.Add(Me.CheckBoxProxySettings)
        Me.PanelLogon.Controls.Add(Me.LinkLabelProxy)
        Me.PanelLogon.Controls.Add(Me.LinkLabelResetPassword)
        Me.PanelLogon.Controls.Add(Me.PictureLogonErr)
        Me.PanelLogon.Controls.Add(Me.LogonSubText)
        Me.PanelLogon.Name = "PanelLogon"
        Me.PanelLogon.Size = New System.Drawing.Size(420, 260)
        '
        'UserName
        '
        Me.UserName.Location = New System.Drawing.Point(40, 50)
        Me.UserName.Name = "UserName"
        Me.UserName.Size = New System.Drawing.Size(320, 20)
        Me.UserName.TabIndex = 0
        '
        'Password
        '
        Me.Password.Location = New System.Drawing.Point(40, 85)
        Me.Password.Name = "Password"
        Me.Password.Size = New System.Drawing.Size(320, 20)
        Me.Password.TabIndex = 1
        Me.Password.UseSystemPasswordChar = True
        '
        'PictureCapLock1
        '
        Me.PictureCapLock1.BackColor = System.Drawing.Color.Gold
        Me.PictureCapLock1.Location = New System.Drawing.Point(366, 87)
        Me.PictureCapLock1.Name = "PictureCapLock1"
        Me.PictureCapLock1.Size = New System.Drawing.Size(16, 16)
        Me.PictureCapLock1.Visible = False
        '
        'CheckBoxSavePassword
        '
        Me.CheckBoxSavePassword.Location = New System.Drawing.Point(40, 110)
        Me.CheckBoxSavePassword.Name = "CheckBoxSavePassword"
        Me.CheckBoxSavePassword.Size = New System.Drawing.Size(200, 22)
        Me.CheckBoxSavePassword.TabIndex = 2
        Me.CheckBoxSavePassword.Text = "Save password"
        '
        'CheckBoxProxySettings
        '
        Me.CheckBoxProxySettings.Location = New System.Drawing.Point(40, 200)
        Me.CheckBoxProxySettings.Name = "CheckBoxProxySettings"
        Me.CheckBoxProxySettings.Size = New System.Drawing.Size(150, 22)
        Me.CheckBoxProxySettings.Text = "Use a proxy"
        '
        'LinkLabelProxy
        '
        Me.LinkLabelProxy.Location = New System.Drawing.Point(200, 203)
        Me.LinkLabelProxy.Name = "LinkLabelProxy"
        Me.LinkLabelProxy.Size = New System.Drawing.Size(160, 18)
        Me.LinkLabelProxy.Text = "Proxy settings"
        '
        'LinkLabelResetPassword
        '
        Me.LinkLabelResetPassword.Location = New System.Drawing.Point(40, 228)
        Me.LinkLabelResetPassword.Name = "LinkLabelResetPassword"
        Me.LinkLabelResetPassword.Size = New System.Drawing.Size(320, 18)
        Me.LinkLabelResetPassword.Text = "Forget the saved password"
        '
        'PictureLogonErr
        '
        Me.PictureLogonErr.Location = New System.Drawing.Point(18, 150)
        Me.PictureLogonErr.Name = "PictureLogonErr"
        Me.PictureLogonErr.Size = New System.Drawing.Size(16, 16)
        '
        'LogonSubText
        '
        Me.LogonSubText.Location = New System.Drawing.Point(40, 150)
        Me.LogonSubText.Name = "LogonSubText"
        Me.LogonSubText.Size = New System.Drawing.Size(320, 40)
        Me.LogonSubText.Text = "Please enter your user name and password."
        '
        'LabelSession
        '
        Me.LabelSession.Location = New System.Drawing.Point(10, 272)
        Me.LabelSession.Name = "LabelSession"
        Me.LabelSession.Size = New System.Drawing.Size(200, 18)
        '
        'LabelRemoteMsg
        '
        Me.LabelRemoteMsg.Location = New System.Drawing.Point(10, 294)
        Me.LabelRemoteMsg.Name = "LabelRemoteMsg"
        Me.LabelRemoteMsg.Size = New System.Drawing.Size(200, 18)
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(230, 278)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(85, 28)
        Me.ButtonOK.TabIndex = 3
        Me.ButtonOK.Text = "OK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(325, 278)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(85, 28)
        Me.ButtonCancel.TabIndex = 4
        Me.ButtonCancel.Text = "Cancel"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(0, 320)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(420, 150)
        Me.TabControl1.Visible = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ColorDeep)
        Me.TabPage1.Controls.Add(Me.ScreenSize)
        Me.TabPage1.Controls.Add(Me.AudioMap)
        Me.TabPage1.Controls.Add(Me.CheckBoxMultiscreen)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Options"
        '
        'ColorDeep
        '
        Me.ColorDeep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColorDeep.Location = New System.Drawing.Point(10, 10)
        Me.ColorDeep.Name = "ColorDeep"
        Me.ColorDeep.Size = New System.Drawing.Size(200, 21)
        '
        'ScreenSize
        '
        Me.ScreenSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ScreenSize.Location = New System.Drawing.Point(10, 40)
        Me.ScreenSize.Name = "ScreenSize"
        Me.ScreenSize.Size = New System.Drawing.Size(200, 21)
        '
        'AudioMap
        '
        Me.AudioMap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AudioMap.Location = New System.Drawing.Point(10, 70)
        Me.AudioMap.Name = "AudioMap"
        Me.AudioMap.Size = New System.Drawing.Size(200, 21)
        '
        'CheckBoxMultiscreen
        '
        Me.CheckBoxMultiscreen.Location = New System.Drawing.Point(10, 100)
        Me.CheckBoxMultiscreen.Name = "CheckBoxMultiscreen"
        Me.CheckBoxMultiscreen.Size = New System.Drawing.Size(200, 22)
        Me.CheckBoxMultiscreen.Text = "Use all monitors"
        '
        'Startup
        '
        Me.ClientSize = New System.Drawing.Size(420, 320)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.LabelRemoteMsg)
        Me.Controls.Add(Me.LabelSession)
        Me.Controls.Add(Me.PanelHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Startup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.PanelHeader.ResumeLayout(False)
        Me.PanelLogon.ResumeLayout(False)
        Me.PanelLogon.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
