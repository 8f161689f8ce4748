<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer
    Private mainMenu1 As System.Windows.Forms.MainMenu

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.FileDialog = New System.Windows.Forms.OpenFileDialog
        Me.nftMessage = New Microsoft.WindowsCE.Forms.Notification
        Me.TabPageSoftKeyMgr = New System.Windows.Forms.TabPage
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtLeftSoftKeyText = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtLeftSoftApp = New System.Windows.Forms.TextBox
        Me.cmdLeftAppBrowse = New System.Windows.Forms.Button
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtRightSoftKeyText = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtRightSoftApp = New System.Windows.Forms.TextBox
        Me.cmdRightAppBrowse = New System.Windows.Forms.Button
        Me.cmdApply = New System.Windows.Forms.Button
        Me.tabPageSMS = New System.Windows.Forms.TabPage
        Me.chkThread = New System.Windows.Forms.CheckBox
        Me.chkUnicode = New System.Windows.Forms.CheckBox
        Me.chkDelivery = New System.Windows.Forms.CheckBox
        Me.chkSentMsg = New System.Windows.Forms.CheckBox
        Me.chkTrashEmpty = New System.Windows.Forms.CheckBox
        Me.chkSMSAcctPicker = New System.Windows.Forms.CheckBox
        Me.chkWarnOnSoftkey = New System.Windows.Forms.CheckBox
        Me.chkSMSSaveSent = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbSDCard = New System.Windows.Forms.ComboBox
        Me.cmdSetSDCard = New System.Windows.Forms.Button
        Me.TabPageCommon = New System.Windows.Forms.TabPage
        Me.chkShowBatteryToday = New System.Windows.Forms.CheckBox
        Me.chkSip = New System.Windows.Forms.CheckBox
        Me.chkTouch = New System.Windows.Forms.CheckBox
        Me.chkRingTone = New System.Windows.Forms.CheckBox
        Me.picHelpPower = New System.Windows.Forms.PictureBox
        Me.picCloseSip = New System.Windows.Forms.PictureBox
        Me.picHelpWM6Touch = New System.Windows.Forms.PictureBox
        Me.picHelp3SecDial = New System.Windows.Forms.PictureBox
        Me.picHelpGPRS = New System.Windows.Forms.PictureBox
        Me.chkAutoDisconnect = New System.Windows.Forms.CheckBox
        Me.picHelpGPRSD = New System.Windows.Forms.PictureBox
        Me.chkGPRSFlag = New System.Windows.Forms.CheckBox
        Me.chkClearType = New System.Windows.Forms.CheckBox
        Me.picHelpClearType = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbOpMobile = New System.Windows.Forms.ComboBox
        Me.cmbOpUnicom = New System.Windows.Forms.ComboBox
        Me.cmdSetOperatorNames = New System.Windows.Forms.Button
        Me.cmdSetGPRS = New System.Windows.Forms.Button
        Me.TabCtrlMain = New System.Windows.Forms.TabControl
        Me.TabPageSoftKeyMgr.SuspendLayout()
        Me.tabPageSMS.SuspendLayout()
        Me.TabPageCommon.SuspendLayout()
        Me.TabCtrlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.MenuItem1)
        '
        'MenuItem1
        '
        Me.MenuItem1.Text = "重新启动"
        '
        'FileDialog
        '
        Me.FileDialog.Filter = "可执行文件(*.exe)|*.exe"
        '
        'nftMessage
        '
        Me.nftMessage.Text = ""
        '
        'TabPageSoftKeyMgr
        '
        Me.TabPageSoftKeyMgr.Controls.Add(Me.cmdApply)
        Me.TabPageSoftKeyMgr.Controls.Add(Me.cmdRightAppBrowse)
        Me.TabPageSoftKeyMgr.Controls.Add(Me.txtRightSoftApp)
        Me.TabPageSoftKeyMgr.Controls.Add(Me.txtRightSoftKeyText)
        Me.TabPageSoftKeyMgr.Controls.Add(Me.txtLeftSoftApp)
        Me.TabPageSoftKeyMgr.Controls.Add(Me.txtLeftSoftKeyText)
        Me.TabPageSoftKeyMgr.Controls.Add(Me.Label22)
        Me.TabPageSoftKeyMgr.Controls.Add(Me.Label23)
        Me.TabPageSoftKeyMgr.Controls.Add(Me.cmdLeftAppBrowse)
        Me.TabPageSoftKeyMgr.Controls.Add(Me.Label21)
        Me.TabPageSoftKeyMgr.Controls.Add(Me.Label20)
        Me.TabPageSoftKeyMgr.Controls.Add(Me.Label19)
        Me.TabPageSoftKeyMgr.Location = New System.Drawing.Point(0, 0)
        Me.TabPageSoftKeyMgr.Name = "TabPageSoftKeyMgr"
        Me.TabPageSoftKeyMgr.Size = New System.Drawing.Size(232, 242)
        Me.TabPageSoftKeyMgr.Text = "软键"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 7)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(214, 88)
        Me.Label19.Text = "用于指定""今日""屏幕下方左右软键打开的程序和显示的文本." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "如果要恢复原来的默认显示和功能,请删除你在下面文本框里输入的任何文字,如果仅改变显示文本而不修改功能,请留空打开程序部分."
        '
        'Label20
        '
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(11, 110)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(79, 15)
        Me.Label20.Text = "左软键文本:"
        '
        'txtLeftSoftKeyText
        '
        Me.txtLeftSoftKeyText.Location = New System.Drawing.Point(89, 108)
        Me.txtLeftSoftKeyText.Name = "txtLeftSoftKeyText"
        Me.txtLeftSoftKeyText.Size = New System.Drawing.Size(144, 21)
        Me.txtLeftSoftKeyText.TabIndex = 32
        '
        'Label21
        '
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(11, 138)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(79, 15)
        Me.Label21.Text = "左软键打开:"
        '
        'txtLeftSoftApp
        '
        Me.txtLeftSoftApp.Location = New System.Drawing.Point(89, 135)
        Me.txtLeftSoftApp.Name = "txtLeftSoftApp"
        Me.txtLeftSoftApp.Size = New System.Drawing.Size(115, 21)
        Me.txtLeftSoftApp.TabIndex = 33
        '
        'cmdLeftAppBrowse
        '
        Me.cmdLeftAppBrowse.Location = New System.Drawing.Point(205, 135)
        Me.cmdLeftAppBrowse.Name = "cmdLeftAppBrowse"
        Me.cmdLeftAppBrowse.Size = New System.Drawing.Size(28, 21)
        Me.cmdLeftAppBrowse.TabIndex = 34
        Me.cmdLeftAppBrowse.Text = "..."
        '
        'Label23
        '
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(11, 164)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(79, 15)
        Me.Label23.Text = "右软键文本:"
        '
        'txtRightSoftKeyText
        '
        Me.txtRightSoftKeyText.Location = New System.Drawing.Point(89, 162)
        Me.txtRightSoftKeyText.Name = "txtRightSoftKeyText"
        Me.txtRightSoftKeyText.Size = New System.Drawing.Size(144, 21)
        Me.txtRightSoftKeyText.TabIndex = 35
        '
        'Label22
        '
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(11, 192)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(79, 15)
        Me.Label22.Text = "右软键打开:"
        '
        'txtRightSoftApp
        '
        Me.txtRightSoftApp.Location = New System.Drawing.Point(89, 189)
        Me.txtRightSoftApp.Name = "txtRightSoftApp"
        Me.txtRightSoftApp.Size = New System.Drawing.Size(115, 21)
        Me.txtRightSoftApp.TabIndex = 36
        '
        'cmdRightAppBrowse
        '
        Me.cmdRightAppBrowse.Location = New System.Drawing.Point(205, 189)
        Me.cmdRightAppBrowse.Name = "cmdRightAppBrowse"
        Me.cmdRightAppBrowse.Size = New System.Drawing.Size(28, 21)
        Me.cmdRightAppBrowse.TabIndex = 37
        Me.cmdRightAppBrowse.Text = "..."
        '
        'cmdApply
        '
        Me.cmdApply.Location = New System.Drawing.Point(160, 216)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(73, 21)
        Me.cmdApply.TabIndex = 38
        Me.cmdApply.Text = "应用修改"
        '
        'tabPageSMS
        '
        Me.tabPageSMS.Controls.Add(Me.cmdSetSDCard)
        Me.tabPageSMS.Controls.Add(Me.cbSDCard)
        Me.tabPageSMS.Controls.Add(Me.Label1)
        Me.tabPageSMS.Controls.Add(Me.chkSMSSaveSent)
        Me.tabPageSMS.Controls.Add(Me.chkWarnOnSoftkey)
        Me.tabPageSMS.Controls.Add(Me.chkSMSAcctPicker)
        Me.tabPageSMS.Controls.Add(Me.chkTrashEmpty)
        Me.tabPageSMS.Controls.Add(Me.chkSentMsg)
        Me.tabPageSMS.Controls.Add(Me.chkDelivery)
        Me.tabPageSMS.Controls.Add(Me.chkUnicode)
        Me.tabPageSMS.Controls.Add(Me.chkThread)
        Me.tabPageSMS.Location = New System.Drawing.Point(0, 0)
        Me.tabPageSMS.Name = "tabPageSMS"
        Me.tabPageSMS.Size = New System.Drawing.Size(232, 242)
        Me.tabPageSMS.Text = "短信"
        '
        'chkThread
        '
        Me.chkThread.Location = New System.Drawing.Point(7, 7)
        Me.chkThread.Name = "chkThread"
        Me.chkThread.Size = New System.Drawing.Size(168, 19)
        Me.chkThread.TabIndex = 8
        Me.chkThread.Text = "关闭WM6短信聊天模式"
        '
        'chkUnicode
        '
        Me.chkUnicode.Location = New System.Drawing.Point(7, 34)
        Me.chkUnicode.Name = "chkUnicode"
        Me.chkUnicode.Size = New System.Drawing.Size(224, 19)
        Me.chkUnicode.TabIndex = 9
        Me.chkUnicode.Text = "使用Unicode发送短信(不选会乱码)"
        '
        'chkDelivery
        '
        Me.chkDelivery.Location = New System.Drawing.Point(7, 61)
        Me.chkDelivery.Name = "chkDelivery"
        Me.chkDelivery.Size = New System.Drawing.Size(168, 19)
        Me.chkDelivery.TabIndex = 10
        Me.chkDelivery.Text = "要求获得短信发送回执"
        '
        'chkSentMsg
        '
        Me.chkSentMsg.Location = New System.Drawing.Point(7, 88)
        Me.chkSentMsg.Name = "chkSentMsg"
        Me.chkSentMsg.Size = New System.Drawing.Size(209, 19)
        Me.chkSentMsg.TabIndex = 11
        Me.chkSentMsg.Text = "关闭短信已发送提示"
        '
        'chkTrashEmpty
        '
        Me.chkTrashEmpty.Location = New System.Drawing.Point(7, 115)
        Me.chkTrashEmpty.Name = "chkTrashEmpty"
        Me.chkTrashEmpty.Size = New System.Drawing.Size(209, 19)
        Me.chkTrashEmpty.TabIndex = 12
        Me.chkTrashEmpty.Text = "删除短信时立即清空废件箱"
        '
        'chkSMSAcctPicker
        '
        Me.chkSMSAcctPicker.Location = New System.Drawing.Point(7, 142)
        Me.chkSMSAcctPicker.Name = "chkSMSAcctPicker"
        Me.chkSMSAcctPicker.Size = New System.Drawing.Size(209, 19)
        Me.chkSMSAcctPicker.TabIndex = 13
        Me.chkSMSAcctPicker.Text = "显示信息帐户选择界面"
        '
        'chkWarnOnSoftkey
        '
        Me.chkWarnOnSoftkey.Location = New System.Drawing.Point(7, 169)
        Me.chkWarnOnSoftkey.Name = "chkWarnOnSoftkey"
        Me.chkWarnOnSoftkey.Size = New System.Drawing.Size(209, 19)
        Me.chkWarnOnSoftkey.TabIndex = 14
        Me.chkWarnOnSoftkey.Text = "用左软键删除短信时需要确认"
        '
        'chkSMSSaveSent
        '
        Me.chkSMSSaveSent.Location = New System.Drawing.Point(7, 196)
        Me.chkSMSSaveSent.Name = "chkSMSSaveSent"
        Me.chkSMSSaveSent.Size = New System.Drawing.Size(177, 19)
        Me.chkSMSSaveSent.TabIndex = 15
        Me.chkSMSSaveSent.Text = "保存已发送的短信副本"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 225)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 16)
        Me.Label1.Text = "存储卡名称:"
        '
        'cbSDCard
        '
        Me.cbSDCard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.cbSDCard.Location = New System.Drawing.Point(85, 221)
        Me.cbSDCard.Name = "cbSDCard"
        Me.cbSDCard.Size = New System.Drawing.Size(99, 22)
        Me.cbSDCard.TabIndex = 23
        '
        'cmdSetSDCard
        '
        Me.cmdSetSDCard.Location = New System.Drawing.Point(190, 222)
        Me.cmdSetSDCard.Name = "cmdSetSDCard"
        Me.cmdSetSDCard.Size = New System.Drawing.Size(43, 20)
        Me.cmdSetSDCard.TabIndex = 24
        Me.cmdSetSDCard.Text = "设定"
        '
        'TabPageCommon
        '
        Me.TabPageCommon.Controls.Add(Me.cmdSetGPRS)
        Me.TabPageCommon.Controls.Add(Me.cmdSetOperatorNames)
        Me.TabPageCommon.Controls.Add(Me.cmbOpUnicom)
        Me.TabPageCommon.Controls.Add(Me.cmbOpMobile)
        Me.TabPageCommon.Controls.Add(Me.Label8)
        Me.TabPageCommon.Controls.Add(Me.Label4)
        Me.TabPageCommon.Controls.Add(Me.picHelpClearType)
        Me.TabPageCommon.Controls.Add(Me.chkClearType)
        Me.TabPageCommon.Controls.Add(Me.chkGPRSFlag)
        Me.TabPageCommon.Controls.Add(Me.picHelpGPRSD)
        Me.TabPageCommon.Controls.Add(Me.chkAutoDisconnect)
        Me.TabPageCommon.Controls.Add(Me.picHelpGPRS)
        Me.TabPageCommon.Controls.Add(Me.picHelp3SecDial)
        Me.TabPageCommon.Controls.Add(Me.picHelpWM6Touch)
        Me.TabPageCommon.Controls.Add(Me.picCloseSip)
        Me.TabPageCommon.Controls.Add(Me.picHelpPower)
        Me.TabPageCommon.Controls.Add(Me.chkRingTone)
        Me.TabPageCommon.Controls.Add(Me.chkTouch)
        Me.TabPageCommon.Controls.Add(Me.chkSip)
        Me.TabPageCommon.Controls.Add(Me.chkShowBatteryToday)
        Me.TabPageCommon.Location = New System.Drawing.Point(0, 0)
        Me.TabPageCommon.Name = "TabPageCommon"
        Me.TabPageCommon.Size = New System.Drawing.Size(240, 245)
        Me.TabPageCommon.Text = "一般"
        '
        'chkShowBatteryToday
        '
        Me.chkShowBatteryToday.Location = New System.Drawing.Point(5, 5)
        Me.chkShowBatteryToday.Name = "chkShowBatteryToday"
        Me.chkShowBatteryToday.Size = New System.Drawing.Size(189, 17)
        Me.chkShowBatteryToday.TabIndex = 80
        Me.chkShowBatteryToday.Text = "今日标题栏显示电量"
        '
        'chkSip
        '
        Me.chkSip.Location = New System.Drawing.Point(5, 27)
        Me.chkSip.Name = "chkSip"
        Me.chkSip.Size = New System.Drawing.Size(178, 17)
        Me.chkSip.TabIndex = 81
        Me.chkSip.Text = "关闭输入法自动弹出特性"
        '
        'chkTouch
        '
        Me.chkTouch.Location = New System.Drawing.Point(5, 49)
        Me.chkTouch.Name = "chkTouch"
        Me.chkTouch.Size = New System.Drawing.Size(178, 17)
        Me.chkTouch.TabIndex = 82
        Me.chkTouch.Text = "关闭WM6滑屏特性"
        '
        'chkRingTone
        '
        Me.chkRingTone.Location = New System.Drawing.Point(5, 71)
        Me.chkRingTone.Name = "chkRingTone"
        Me.chkRingTone.Size = New System.Drawing.Size(206, 16)
        Me.chkRingTone.TabIndex = 83
        Me.chkRingTone.Text = "取消来电延迟三秒与延迟响铃"
        '
        'picHelpPower
        '
        Me.picHelpPower.Image = CType(resources.GetObject("picHelpPower.Image"), System.Drawing.Image)
        Me.picHelpPower.Location = New System.Drawing.Point(217, 5)
        Me.picHelpPower.Name = "picHelpPower"
        Me.picHelpPower.Size = New System.Drawing.Size(16, 16)
        '
        'picCloseSip
        '
        Me.picCloseSip.Image = CType(resources.GetObject("picCloseSip.Image"), System.Drawing.Image)
        Me.picCloseSip.Location = New System.Drawing.Point(217, 27)
        Me.picCloseSip.Name = "picCloseSip"
        Me.picCloseSip.Size = New System.Drawing.Size(16, 16)
        '
        'picHelpWM6Touch
        '
        Me.picHelpWM6Touch.Image = CType(resources.GetObject("picHelpWM6Touch.Image"), System.Drawing.Image)
        Me.picHelpWM6Touch.Location = New System.Drawing.Point(217, 49)
        Me.picHelpWM6Touch.Name = "picHelpWM6Touch"
        Me.picHelpWM6Touch.Size = New System.Drawing.Size(16, 16)
        '
        'picHelp3SecDial
        '
        Me.picHelp3SecDial.Image = CType(resources.GetObject("picHelp3SecDial.Image"), System.Drawing.Image)
        Me.picHelp3SecDial.Location = New System.Drawing.Point(217, 71)
        Me.picHelp3SecDial.Name = "picHelp3SecDial"
        Me.picHelp3SecDial.Size = New System.Drawing.Size(16, 16)
        '
        'picHelpGPRS
        '
        Me.picHelpGPRS.Image = CType(resources.GetObject("picHelpGPRS.Image"), System.Drawing.Image)
        Me.picHelpGPRS.Location = New System.Drawing.Point(217, 113)
        Me.picHelpGPRS.Name = "picHelpGPRS"
        Me.picHelpGPRS.Size = New System.Drawing.Size(16, 16)
        '
        'chkAutoDisconnect
        '
        Me.chkAutoDisconnect.Location = New System.Drawing.Point(5, 92)
        Me.chkAutoDisconnect.Name = "chkAutoDisconnect"
        Me.chkAutoDisconnect.Size = New System.Drawing.Size(206, 16)
        Me.chkAutoDisconnect.TabIndex = 84
        Me.chkAutoDisconnect.Text = "联网结束后自动断开GPRS"
        '
        'picHelpGPRSD
        '
        Me.picHelpGPRSD.Image = CType(resources.GetObject("picHelpGPRSD.Image"), System.Drawing.Image)
        Me.picHelpGPRSD.Location = New System.Drawing.Point(217, 92)
        Me.picHelpGPRSD.Name = "picHelpGPRSD"
        Me.picHelpGPRSD.Size = New System.Drawing.Size(16, 16)
        '
        'chkGPRSFlag
        '
        Me.chkGPRSFlag.Location = New System.Drawing.Point(5, 113)
        Me.chkGPRSFlag.Name = "chkGPRSFlag"
        Me.chkGPRSFlag.Size = New System.Drawing.Size(206, 16)
        Me.chkGPRSFlag.TabIndex = 85
        Me.chkGPRSFlag.Text = "GPRS图标显示时间和断开按钮"
        '
        'chkClearType
        '
        Me.chkClearType.Location = New System.Drawing.Point(5, 134)
        Me.chkClearType.Name = "chkClearType"
        Me.chkClearType.Size = New System.Drawing.Size(178, 17)
        Me.chkClearType.TabIndex = 86
        Me.chkClearType.Text = "开启ClearType支持选项"
        '
        'picHelpClearType
        '
        Me.picHelpClearType.Image = CType(resources.GetObject("picHelpClearType.Image"), System.Drawing.Image)
        Me.picHelpClearType.Location = New System.Drawing.Point(217, 134)
        Me.picHelpClearType.Name = "picHelpClearType"
        Me.picHelpClearType.Size = New System.Drawing.Size(16, 16)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 163)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(106, 16)
        Me.Label4.Text = "移动运营商显示:"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(10, 191)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(106, 16)
        Me.Label8.Text = "联通运营商显示:"
        '
        'cmbOpMobile
        '
        Me.cmbOpMobile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.cmbOpMobile.Items.Add("[默认显示]")
        Me.cmbOpMobile.Items.Add("中国移动")
        Me.cmbOpMobile.Items.Add("China Mobile")
        Me.cmbOpMobile.Location = New System.Drawing.Point(105, 161)
        Me.cmbOpMobile.Name = "cmbOpMobile"
        Me.cmbOpMobile.Size = New System.Drawing.Size(131, 22)
        Me.cmbOpMobile.TabIndex = 87
        Me.cmbOpMobile.Text = "中国移动"
        '
        'cmbOpUnicom
        '
        Me.cmbOpUnicom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.cmbOpUnicom.Items.Add("[默认显示]")
        Me.cmbOpUnicom.Items.Add("中国联通")
        Me.cmbOpUnicom.Items.Add("China Unicom")
        Me.cmbOpUnicom.Location = New System.Drawing.Point(105, 189)
        Me.cmbOpUnicom.Name = "cmbOpUnicom"
        Me.cmbOpUnicom.Size = New System.Drawing.Size(131, 22)
        Me.cmbOpUnicom.TabIndex = 88
        Me.cmbOpUnicom.Text = "中国联通"
        '
        'cmdSetOperatorNames
        '
        Me.cmdSetOperatorNames.Location = New System.Drawing.Point(105, 218)
        Me.cmdSetOperatorNames.Name = "cmdSetOperatorNames"
        Me.cmdSetOperatorNames.Size = New System.Drawing.Size(131, 22)
        Me.cmdSetOperatorNames.TabIndex = 89
        Me.cmdSetOperatorNames.Text = "设置运营商显示"
        '
        'cmdSetGPRS
        '
        Me.cmdSetGPRS.Location = New System.Drawing.Point(7, 218)
        Me.cmdSetGPRS.Name = "cmdSetGPRS"
        Me.cmdSetGPRS.Size = New System.Drawing.Size(92, 22)
        Me.cmdSetGPRS.TabIndex = 99
        Me.cmdSetGPRS.Text = "设置GPRS"
        '
        'TabCtrlMain
        '
        Me.TabCtrlMain.Controls.Add(Me.TabPageCommon)
        Me.TabCtrlMain.Controls.Add(Me.tabPageSMS)
        Me.TabCtrlMain.Controls.Add(Me.TabPageSoftKeyMgr)
        Me.TabCtrlMain.Location = New System.Drawing.Point(0, 0)
        Me.TabCtrlMain.Name = "TabCtrlMain"
        Me.TabCtrlMain.SelectedIndex = 0
        Me.TabCtrlMain.Size = New System.Drawing.Size(240, 268)
        Me.TabCtrlMain.TabIndex = 1
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.TabCtrlMain)
        Me.Menu = Me.mainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.Text = "设置和优化"
        Me.TabPageSoftKeyMgr.ResumeLayout(False)
        Me.tabPageSMS.ResumeLayout(False)
        Me.TabPageCommon.ResumeLayout(False)
        Me.TabCtrlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents nftMessage As Microsoft.WindowsCE.Forms.Notification
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents TabPageSoftKeyMgr As System.Windows.Forms.TabPage
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents cmdRightAppBrowse As System.Windows.Forms.Button
    Friend WithEvents txtRightSoftApp As System.Windows.Forms.TextBox
    Friend WithEvents txtRightSoftKeyText As System.Windows.Forms.TextBox
    Friend WithEvents txtLeftSoftApp As System.Windows.Forms.TextBox
    Friend WithEvents txtLeftSoftKeyText As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmdLeftAppBrowse As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents tabPageSMS As System.Windows.Forms.TabPage
    Friend WithEvents cmdSetSDCard As System.Windows.Forms.Button
    Friend WithEvents cbSDCard As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkSMSSaveSent As System.Windows.Forms.CheckBox
    Friend WithEvents chkWarnOnSoftkey As System.Windows.Forms.CheckBox
    Friend WithEvents chkSMSAcctPicker As System.Windows.Forms.CheckBox
    Friend WithEvents chkTrashEmpty As System.Windows.Forms.CheckBox
    Friend WithEvents chkSentMsg As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelivery As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnicode As System.Windows.Forms.CheckBox
    Friend WithEvents chkThread As System.Windows.Forms.CheckBox
    Friend WithEvents TabPageCommon As System.Windows.Forms.TabPage
    Friend WithEvents cmdSetGPRS As System.Windows.Forms.Button
    Friend WithEvents cmdSetOperatorNames As System.Windows.Forms.Button
    Friend WithEvents cmbOpUnicom As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOpMobile As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents picHelpClearType As System.Windows.Forms.PictureBox
    Friend WithEvents chkClearType As System.Windows.Forms.CheckBox
    Friend WithEvents chkGPRSFlag As System.Windows.Forms.CheckBox
    Friend WithEvents picHelpGPRSD As System.Windows.Forms.PictureBox
    Friend WithEvents chkAutoDisconnect As System.Windows.Forms.CheckBox
    Friend WithEvents picHelpGPRS As System.Windows.Forms.PictureBox
    Friend WithEvents picHelp3SecDial As System.Windows.Forms.PictureBox
    Friend WithEvents picHelpWM6Touch As System.Windows.Forms.PictureBox
    Friend WithEvents picCloseSip As System.Windows.Forms.PictureBox
    Friend WithEvents picHelpPower As System.Windows.Forms.PictureBox
    Friend WithEvents chkRingTone As System.Windows.Forms.CheckBox
    Friend WithEvents chkTouch As System.Windows.Forms.CheckBox
    Friend WithEvents chkSip As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowBatteryToday As System.Windows.Forms.CheckBox
    Friend WithEvents TabCtrlMain As System.Windows.Forms.TabControl

End Class
