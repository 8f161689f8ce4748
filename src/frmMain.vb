' Provides a settings form that reads and writes Windows CE registry values through cRegistry to
' change messaging, phone, shell, input, network and storage behaviour. On load it first writes
' fixed browser, MIME and control-panel entries. It then calls a series of Check and Get routines
' that read the registry and set each checkbox, text box and combo box to match. Each checkbox
' click handler writes the values for the box's new state and then calls the matching Check
' routine, so the control ends up showing what was read back rather than what was clicked. Button
' handlers apply typed-in settings (operator names, storage card folder, soft keys), install a
' bundled CAB, or soft reset the device.
Imports Microsoft.WindowsCE.Forms

Public Class frmMain

    ' Check SMS Setting
    Sub CheckSMS_Setting()

        ' The locals start at zero and are filled by the registry reads below, so the checkbox
        ' assignments always see a defined Integer.
        Dim NoSentMsg As Integer = 0
        Dim DeliveryNotify As Integer = 0
        Dim UnicodeFormat As Integer = 0
        Dim Thread_Disabled As Integer = 0
        Dim TrashEmpty As Integer = 0
        Dim SaveSent As Integer = 0
        Dim WarnOnDeleteSoftkey As Integer = 0
        Dim AcctPicker As Integer = 0

        ' Creates the OEM subkey before it is read here and before chkThread_Click writes
        ' SMSInboxThreadingDisabled into it.
        cRegistry.CreateKey("HKCU", "Software\Microsoft\Inbox\Settings\OEM")

        ' SMSNoSentMsg is the only setting in this group read from HKLM, matching where
        ' chkSentMsg_Click writes it.
        cRegistry.GetDWORDValue("HKLM", "SOFTWARE\Microsoft\Inbox\Settings", "SMSNoSentMsg", NoSentMsg)
        cRegistry.GetDWORDValue("HKCU", "SOFTWARE\Microsoft\Inbox\Settings", "SMSDeliveryNotify", DeliveryNotify)
        cRegistry.GetDWORDValue("HKCU", "SOFTWARE\Microsoft\Inbox\Settings", "SMSUnicode", UnicodeFormat)
        cRegistry.GetDWORDValue("HKCU", "SOFTWARE\Microsoft\Inbox\Settings\OEM", "SMSInboxThreadingDisabled", Thread_Disabled)
        cRegistry.GetDWORDValue("HKCU", "SOFTWARE\Microsoft\Inbox\Settings", "TrashEmpty", TrashEmpty)
        cRegistry.GetDWORDValue("HKCU", "SOFTWARE\Microsoft\Inbox\Settings", "SaveSent", SaveSent)
        cRegistry.GetDWORDValue("HKCU", "SOFTWARE\Microsoft\Inbox\Settings", "WarnOnDeleteSoftkey", WarnOnDeleteSoftkey)
        cRegistry.GetDWORDValue("HKCU", "SOFTWARE\Microsoft\Inbox\Settings", "AcctPicker", AcctPicker)

        ' Assigning an Integer to Checked converts by VB rules: zero gives False and any nonzero
        ' value gives True, so a stored 2 still ticks the box.
        chkThread.Checked = Thread_Disabled
        chkUnicode.Checked = UnicodeFormat
        chkDelivery.Checked = DeliveryNotify
        chkSentMsg.Checked = NoSentMsg

        ' The sense is inverted for this setting: a stored 0 ticks the box. chkTrashEmpty_Click
        ' writes 0 when ticked and 2 when cleared, so a round trip keeps the box as clicked.
        If TrashEmpty = 0 Then
            chkTrashEmpty.Checked = True
        Else
            chkTrashEmpty.Checked = False
        End If

        chkSMSAcctPicker.Checked = AcctPicker
        chkWarnOnSoftkey.Checked = WarnOnDeleteSoftkey
        chkSMSSaveSent.Checked = SaveSent

    End Sub

    ''' <summary>
    ''' Reuses the single nftMessage notification for every help icon, so showing a new message
    ''' replaces the caption and text of the previous one.
    ''' </summary>
    Sub ShowNotifyMessage(ByVal szTitle As String, ByVal szText As String)

        With nftMessage
            .Caption = szTitle
            .Text = szText
            .Visible = True
        End With

    End Sub

    ''' <summary>
    ''' Each picHelp click handler only shows a fixed title and explanation for the setting next to
    ''' it; none of them touches the registry.
    ''' </summary>
    Private Sub picHelpPower_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picHelpPower.Click

        ShowNotifyMessage("在今日标题栏上显示电量", "今日标题栏上默认是不显示电量的,而是显示时间,不符合中国用户使用习惯,使用此选项可以打开今日标题栏上的电量显示(需要重启)")

    End Sub

    Private Sub picCloseSip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picCloseSip.Click

        ShowNotifyMessage("输入法自动弹出特性", "在系统默认的情况下,当用户点击一个编辑框的时候,会自动显示默认的输入法界面,使用这个选项能够取消这个设定(需要重启)")

    End Sub

    Private Sub picHelpWM6Touch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picHelpWM6Touch.Click

        ShowNotifyMessage("滑屏特性", "WM6的滑屏特性会导致用户无法使用拖拽方式一次选定多个文件,取消此特性即可恢复(需要重启)")

    End Sub

    Private Sub picHelp3SecDial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picHelp3SecDial.Click

        ShowNotifyMessage("延迟三秒响铃", "在系统默认情况下,当你听到电话铃响的时候电话实际上已经被呼叫3秒钟了,据说这是为了防辐射,不过许多人不喜欢这个设计(铃声效果立即生效,电话延迟效果重启生效,☆自行更换铃声后会导致此选项消失,需要重设!☆)")

    End Sub

    Private Sub picHelpGPRS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picHelpGPRS.Click

        ShowNotifyMessage("GPRS图标", "让用户能够通过点击标题栏上的GPRS图标查看当前连接时间并提供断开连接按钮(需要重启)")

    End Sub

    Private Sub picHelpGPRSD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picHelpGPRSD.Click

        ShowNotifyMessage("GPRS自动断开", "当联网程序退出运行时自动断开GPRS网络连接")

    End Sub

    Private Sub picHelpClearType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picHelpClearType.Click

        ShowNotifyMessage("打开ClearType选项", "某些系统默认不显示ClearType设置选项,设置后ClearType选项卡会在屏幕选项里出现")

    End Sub

    ' Check GPRS Disconnect Option
    Sub CheckGPRSFlag2()

        On Error Resume Next

        Dim Value As Integer

        ' Reads a DWORD into Value, which stays 0 unless the read fills it in.
        cRegistry.GetDWORDValue("HKLM", "ControlPanel\Phone", "Flags2", Value)

        ' Only an exact value of 16 ticks the box; any other value, for example 17 or 0, clears
        ' it. This matches the 16 and 0 that chkGPRSFlag_Click writes.
        If Value = 16 Then
            chkGPRSFlag.Checked = True
        Else
            chkGPRSFlag.Checked = False
        End If

    End Sub

    ' Check GPRS Auto Disconnect Setting
    Sub CheckGPRSDisconnect()

        On Error Resume Next

        Dim TmpValue As String = ""

        ' SuspendResume is stored as a multi-string, so the text read back can carry embedded null
        ' separators.
        cRegistry.GetStringValue("HKLM", "Comm\ConnMgr\Planner\Settings", "SuspendResume", TmpValue)
        ' Stripping nulls lets a multi-string that holds only a terminator compare equal to "".
        ' Example: chkAutoDisconnect_Click writes vbNullChar alone, which reduces to "" and ticks
        ' the box; it writes "~GPRS!" plus a null when cleared, which reduces to "~GPRS!" and
        ' clears the box.
        TmpValue = Replace(Trim(TmpValue), vbNullChar, "")

        If TmpValue = "" Then
            chkAutoDisconnect.Checked = True
        Else
            chkAutoDisconnect.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Loads the current caption (the key's default value, named "") and the Open command of the
    ''' two Today soft-key registry keys into the four text boxes that cmdApply_Click later writes
    ''' back.
    ''' </summary>
    Sub GetSoftKeyFunc()

        On Error Resume Next

        Dim LeftKeyText As String = ""
        Dim LeftKeyFunc As String = ""

        Dim RightKeyText As String = ""
        Dim RightKeyFunc As String = ""

        cRegistry.GetStringValue("HKCU", "Software\Microsoft\Today\Keys\112", "", LeftKeyText)
        ' Nulls are removed before Trim so that trailing spaces hidden before a terminating null
        ' are also removed.
        LeftKeyText = Trim(Replace(LeftKeyText, vbNullChar, ""))

        cRegistry.GetStringValue("HKCU", "Software\Microsoft\Today\Keys\113", "", RightKeyText)
        RightKeyText = Trim(Replace(RightKeyText, vbNullChar, ""))

        cRegistry.GetStringValue("HKCU", "Software\Microsoft\Today\Keys\112", "Open", LeftKeyFunc)
        LeftKeyFunc = Trim(Replace(LeftKeyFunc, vbNullChar, ""))

        cRegistry.GetStringValue("HKCU", "Software\Microsoft\Today\Keys\113", "Open", RightKeyFunc)
        RightKeyFunc = Trim(Replace(RightKeyFunc, vbNullChar, ""))

        txtLeftSoftKeyText.Text = LeftKeyText
        txtRightSoftKeyText.Text = RightKeyText
        txtLeftSoftApp.Text = LeftKeyFunc
        txtRightSoftApp.Text = RightKeyFunc

    End Sub

    ' Check Ring TONE Setting, Ring Delay
    Sub CheckRingTone()

        On Error Resume Next

        ' RingTone starts as "apw3r", the same script the cleared state of chkRingTone_Click
        ' writes.
        Dim RingDelay As Integer = 0
        Dim RingTone As String = "apw3r"

        ' Creates PhoneNetSelMode so that the Timeout read has a key to open.
        cRegistry.CreateKey("HKCU", "ControlPanel\PhoneNetSelMode")
        cRegistry.GetDWORDValue("HKCU", "ControlPanel\PhoneNetSelMode", "Timeout", RingDelay)
        cRegistry.GetStringValue("HKCU", "ControlPanel\Sounds\RingTone0", "Script", RingTone)
        RingTone = Trim(RingTone.Replace(vbNullChar, ""))

        ' The box is ticked only when both halves of the setting agree: Script "apw0pr" and
        ' Timeout 0. If either part differs, for example Script "apw0pr" with Timeout 3000, the
        ' box shows cleared.
        If RingTone = "apw0pr" And RingDelay = 0 Then
            chkRingTone.Checked = True
        Else
            chkRingTone.Checked = False
        End If

    End Sub

    Private Sub chkRingTone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRingTone.Click

        On Error Resume Next

        ' Checked already holds the new state when Click fires, so it selects which pair to write.
        ' Ticked writes Timeout 0 with Script "apw0pr"; cleared writes Timeout 3000 with Script
        ' "apw3r".
        If chkRingTone.Checked = True Then
            cRegistry.CreateValueDWORD("HKCU", "ControlPanel\PhoneNetSelMode", "Timeout", 0)
            cRegistry.CreateValueString("HKCU", "ControlPanel\Sounds\RingTone0", "Script", "apw0pr")
        Else
            cRegistry.CreateValueDWORD("HKCU", "ControlPanel\PhoneNetSelMode", "Timeout", 3000)
            cRegistry.CreateValueString("HKCU", "ControlPanel\Sounds\RingTone0", "Script", "apw3r")
        End If

        ' Re-reading after the writes makes the checkbox show what was actually stored, not just
        ' what was clicked.
        CheckRingTone()
        MsgBox("响铃方式和来电延迟设置完成，请重启手机后找人打个骚扰电话测试。", MsgBoxStyle.Information, "设置响铃")
    End Sub

    ' Check Battery Today
    Function CheckBatteryToday() As Boolean

        On Error Resume Next

        ' TBOpt 1 - Battery
        ' TBOpt 0 - Time

        Dim ShowTitleBarClock As Integer = 1

        cRegistry.GetDWORDValue("HKLM", "Software\Microsoft\Shell", "ShowTitleBarClock", ShowTitleBarClock)

        ' A stored 0 ticks the box and returns True. The callers shown ignore the return value;
        ' they only use the checkbox side effect.
        If ShowTitleBarClock = 0 Then
            chkShowBatteryToday.Checked = True
            CheckBatteryToday = True
        Else
            chkShowBatteryToday.Checked = False
            CheckBatteryToday = False
        End If

    End Function

    Private Sub chkShowBatteryToday_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowBatteryToday.Click

        On Error Resume Next

        ' Clearing sets ShowTitleBarClock to 1 and deletes the TBOpt and AutoSingleLineDatePlugin
        ' values. Ticking sets ShowTitleBarClock to 0 and writes both of those values as 1, so the
        ' three values always change together.
        If chkShowBatteryToday.Checked = False Then
            cRegistry.CreateValueDWORD("HKLM", "Software\Microsoft\Shell", "ShowTitleBarClock", 1)
            cRegistry.DeleteValue("HKLM", "Software\Microsoft\Shell", "TBOpt")
            cRegistry.DeleteValue("HKLM", "Software\Microsoft\Today", "AutoSingleLineDatePlugin")
        Else
            cRegistry.CreateValueDWORD("HKLM", "Software\Microsoft\Shell", "ShowTitleBarClock", 0)
            cRegistry.CreateValueDWORD("HKLM", "Software\Microsoft\Shell", "TBOpt", 1)
            cRegistry.CreateValueDWORD("HKLM", "Software\Microsoft\Today", "AutoSingleLineDatePlugin", 1)
        End If

        CheckBatteryToday()
    End Sub

    ' Check Sip
    Function CheckSip() As Boolean

        On Error Resume Next

        Dim TurnOffAutoDeploy As Integer = 0
        cRegistry.GetDWORDValue("HKCU", "ControlPanel\Sip", "TurnOffAutoDeploy", TurnOffAutoDeploy)

        ' Only an exact 1 ticks the box; 0, a missing value or any other number, such as 2, shows
        ' cleared.
        If TurnOffAutoDeploy = 1 Then
            chkSip.Checked = True
            CheckSip = True
        Else
            chkSip.Checked = False
            CheckSip = False
        End If


    End Function

    Private Sub chkSip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSip.Click

        On Error Resume Next

        If chkSip.Checked = True Then
            cRegistry.CreateValueDWORD("HKCU", "ControlPanel\Sip", "TurnOffAutoDeploy", 1)
        Else
            cRegistry.CreateValueDWORD("HKCU", "ControlPanel\Sip", "TurnOffAutoDeploy", 0)
        End If

        CheckSip()

    End Sub


    ' Get Operator Names
    Sub GetOperatorNames()

        On Error Resume Next

        Dim OpMobile As String = ""
        Dim OpUnicom As String = ""

        cRegistry.GetStringValue("HKLM", "Software\Microsoft\RIL\OperatorNames", "46000", OpMobile)
        cRegistry.GetStringValue("HKLM", "Software\Microsoft\RIL\OperatorNames", "46001", OpUnicom)

        OpMobile = Trim(OpMobile.Replace(vbNullChar, ""))
        OpUnicom = Trim(OpUnicom.Replace(vbNullChar, ""))

        If OpMobile = "" Then
            OpMobile = "[默认显示]"
        End If

        If OpUnicom = "" Then
            OpUnicom = "[默认显示]"
        End If

        cmbOpMobile.Text = OpMobile
        cmbOpUnicom.Text = OpUnicom

    End Sub

    Private Sub chkAutoDisconnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoDisconnect.Click

        On Error Resume Next

        If chkAutoDisconnect.Checked = True Then
            ' Writes a multi-string made only of a null terminator, which CheckGPRSDisconnect
            ' reads back as empty and shows as ticked.
            cRegistry.CreateValueMultiSZ("HKLM", "Comm\ConnMgr\Planner\Settings", "SuspendResume", vbNullChar)
        Else
            cRegistry.CreateValueMultiSZ("HKLM", "Comm\ConnMgr\Planner\Settings", "SuspendResume", "~GPRS!" + vbNullChar)
        End If

        CheckGPRSDisconnect()

    End Sub

    ''' <summary>
    ''' Works out the storage card folder name, fills cbSDCard with the choices, and returns the
    ''' name wrapped in backslashes, for example "\Storage Card\". It has no declared return type,
    ''' so it returns Object, and frmMain_Load ignores the value.
    ''' </summary>
    Function GetSDCardName()

        On Error Resume Next

        Dim TmpValue As String = ""

        ' Clearing first stops repeated calls from stacking duplicate entries in the list.
        cbSDCard.Items.Clear()

        cRegistry.GetStringValue("HKLM", "System\StorageManager\Profiles\SDMMC", "Folder", TmpValue)

        TmpValue = Trim(TmpValue.Replace(vbNullChar, ""))

        ' The SDMMC profile takes priority; MMC is read only when SDMMC gives nothing after nulls
        ' are stripped. If both are empty, an error box is shown and "Storage Card" is used.
        If TmpValue = "" Then

            cRegistry.GetStringValue("HKLM", "System\StorageManager\Profiles\MMC", "Folder", TmpValue)

            TmpValue = Trim(TmpValue.Replace(vbNullChar, ""))

            If TmpValue = "" Then

                MsgBox("获取存储卡名称出错，将默认设定为Storage Card！", MsgBoxStyle.Critical, "错误")
                TmpValue = "Storage Card"

            End If
        End If

        ' The list always offers "Storage Card". A custom name found in the registry is added
        ' before it, so the list holds at most two entries and holds no duplicate when the name
        ' already is "Storage Card".
        If TmpValue <> "Storage Card" Then
            cbSDCard.Text = TmpValue
            cbSDCard.Items.Add(TmpValue)
            cbSDCard.Items.Add("Storage Card")
        Else
            cbSDCard.Text = TmpValue
            cbSDCard.Items.Add(TmpValue)
        End If

        Return "\" + TmpValue + "\"

    End Function

    Private Sub cmdSetOperatorNames_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSetOperatorNames.Click

        On Error Resume Next

        Dim OpMobile As String = ""
        Dim OpUnicom As String = ""

        ' Text is trimmed, so a box holding only spaces is treated like an empty box and becomes
        ' the placeholder.
        OpMobile = Trim(cmbOpMobile.Text)
        OpUnicom = Trim(cmbOpUnicom.Text)

        If OpMobile = "" Then
            OpMobile = "[默认显示]"
        End If

        If OpUnicom = "" Then
            OpUnicom = "[默认显示]"
        End If

        ' The first box controls two values, 46000 and 46002, which are deleted or written
        ' together. GetOperatorNames reads back only 46000.
        If OpMobile = "[默认显示]" Then
            cRegistry.DeleteValue("HKLM", "Software\Microsoft\RIL\OperatorNames", "46000")
            cRegistry.DeleteValue("HKLM", "Software\Microsoft\RIL\OperatorNames", "46002")
        Else
            cRegistry.CreateValueString("HKLM", "Software\Microsoft\RIL\OperatorNames", "46000", OpMobile)
            cRegistry.CreateValueString("HKLM", "Software\Microsoft\RIL\OperatorNames", "46002", OpMobile)
        End If

        ' The placeholder, or an empty box, deletes the 46001 value rather than storing the
        ' placeholder text as a name.
        If OpUnicom = "[默认显示]" Then
            cRegistry.DeleteValue("HKLM", "Software\Microsoft\RIL\OperatorNames", "46001")
        Else
            cRegistry.CreateValueString("HKLM", "Software\Microsoft\RIL\OperatorNames", "46001", OpUnicom)
        End If

        GetOperatorNames()

        MsgBox("运营商显示设置完成，重启后或重新搜索网络可以看到效果。", MsgBoxStyle.Information, "设置运营商显示")

    End Sub


    ''' <summary>
    ''' Runs on every form load and writes the same fixed values each time, so repeated runs leave
    ''' the registry unchanged after the first run.
    ''' </summary>
    Sub SetIEAgent()

        On Error Resume Next

        ' The parent keys are created before their children and before any value is written under
        ' them.
        cRegistry.CreateKey("HKLM", "Software\Microsoft\Windows\CurrentVersion\Internet Settings\User Agent")
        cRegistry.CreateKey("HKLM", "Software\Microsoft\Windows\CurrentVersion\Internet Settings\User Agent\Post Platform")
        cRegistry.CreateKey("HKLM", "Software\Microsoft\Windows\CurrentVersion\Internet Settings\User Agent\Post Platform\OpenWave")

        cRegistry.CreateValueString("HKLM", "Software\Microsoft\Windows\CurrentVersion\Internet Settings\User Agent", "", "OpenWave")
        cRegistry.CreateValueString("HKLM", "Software\Microsoft\Windows\CurrentVersion\Internet Settings\User Agent\Post Platform", "OpenWave", "")
        cRegistry.CreateValueString("HKLM", "Software\Microsoft\Windows\CurrentVersion\Internet Settings\User Agent\Post Platform\OpenWave", "", "OpenWave")

        ' Both WAP content types are mapped to the same CLSID string.
        cRegistry.CreateKey("HKCR", "MIME\Database\Content Type\text/vnd.wap.wml")
        cRegistry.CreateValueString("HKCR", "MIME\Database\Content Type\text/vnd.wap.wml", "CLSID", "{93B397B4-3325-4555-B7DB-0AD5F33BF066}")

        cRegistry.CreateKey("HKCR", "MIME\Database\Content Type\application/vnd.wap.wmlc")
        cRegistry.CreateValueString("HKCR", "MIME\Database\Content Type\application/vnd.wap.wmlc", "CLSID", "{93B397B4-3325-4555-B7DB-0AD5F33BF066}")

        cRegistry.CreateValueString("HKCU", "Software\Microsoft\ActiveSync", "DeviceID", "123456789012345678901234567890123")

    End Sub


    ''' <summary>
    ''' Returns False for an empty name without touching the registry. Otherwise it writes the same
    ''' folder name to both the SDMMC and MMC profiles, so GetSDCardName finds it whichever profile
    ''' it reads first.
    ''' </summary>
    Function SetSDCardName(ByVal SDCardName As String) As Boolean

        On Error Resume Next
        Dim Ret As Integer

        If SDCardName = "" Then
            Return False
        Else
            ' Both profile keys are created first so that the value writes have a key to write
            ' into even on a device that lacks one of them.
            cRegistry.CreateKey("HKLM", "System\StorageManager\Profiles\SDMMC")
            cRegistry.CreateKey("HKLM", "System\StorageManager\Profiles\MMC")

            Ret = cRegistry.CreateValueString("HKLM", "System\StorageManager\Profiles\SDMMC", "Folder", SDCardName)
            Ret = cRegistry.CreateValueString("HKLM", "System\StorageManager\Profiles\MMC", "Folder", SDCardName)

            ' Only the return code of the MMC write decides the result; ERROR_SUCCESS counts as success.
            If Ret = ERROR_SUCCESS Then
                Return True
            Else
                Return False
            End If

        End If

    End Function

    Private Sub cmdSetSDCard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSetSDCard.Click

        On Error Resume Next

        ' An empty or all-space entry stops here with a message and never reaches SetSDCardName.
        ' The trimmed text is what gets stored.
        If Trim(cbSDCard.Text) = "" Then
            MsgBox("必须输入一个存储卡名称！", MsgBoxStyle.Information, "错误")
            Exit Sub
        End If

        If SetSDCardName(Trim(cbSDCard.Text)) Then
            MsgBox("存储卡名称设置成功，重启后就可以看到效果。", MsgBoxStyle.Information, "修改成功")
        Else
            MsgBox("存储卡名称设置失败，请检查输入，不要拿自己的手机开玩笑！", MsgBoxStyle.Critical, "修改失败")
        End If

    End Sub

    ''' <summary>
    ''' Registers this program as a control-panel entry under the fixed slot 99, in both
    ''' ControlPanel and ControlPanel\MyCPL. The Int16 group number is stored as a DWORD.
    ''' </summary>
    Sub SetControlPanel(ByVal lpGroup As Int16)

        cRegistry.CreateKey("HKLM", "ControlPanel\99")
        cRegistry.CreateValueString("HKLM", "ControlPanel\99", "Description", "MagicianSet")
        cRegistry.CreateValueDWORD("HKLM", "ControlPanel\99", "Group", lpGroup)

        cRegistry.CreateKey("HKLM", "ControlPanel\MyCPL\99")
        cRegistry.CreateValueString("HKLM", "ControlPanel\MyCPL\99", "Description", "MagicianSet")
        cRegistry.CreateValueString("HKLM", "ControlPanel\MyCPL\99", "File", "MagicianSet.exe")
        cRegistry.CreateValueString("HKLM", "ControlPanel\MyCPL\99", "Name", "设置和优化")

    End Sub

    ''' <summary>
    ''' The fixed writes run before the Check and Get routines, and every control is then set from
    ''' the registry. No control keeps a designer default once loading finishes.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetIEAgent()
        SetControlPanel(0)

        CheckGPRSFlag2()
        CheckGPRSDisconnect()

        CheckRingTone()
        CheckBatteryToday()
        CheckSip()
        CheckGestTouch()
        GetOperatorNames()
        CheckClearType()

        CheckSMS_Setting()
        GetSDCardName()

        GetSoftKeyFunc()

    End Sub


    ' Save Sent Copy
    Private Sub chkSMSSaveSent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSMSSaveSent.Click

        On Error Resume Next

        ' This handler and the SMS handlers below each write 1 when ticked and 0 when cleared
        ' (TrashEmpty excepted). Each then calls CheckSMS_Setting, which re-reads all eight
        ' SMS-related values and resets every SMS checkbox, not just this one.
        If chkSMSSaveSent.Checked = True Then
            cRegistry.CreateValueDWORD("HKCU", "Software\Microsoft\Inbox\Settings", "SaveSent", 1)
        Else
            cRegistry.CreateValueDWORD("HKCU", "Software\Microsoft\Inbox\Settings", "SaveSent", 0)
        End If

        CheckSMS_Setting()

    End Sub

    Private Sub chkWarnOnSoftkey_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWarnOnSoftkey.Click

        ' Unlike chkSMSSaveSent_Click, this handler has no On Error Resume Next, so an exception
        ' from the write is not suppressed here.
        If chkWarnOnSoftkey.Checked = True Then
            cRegistry.CreateValueDWORD("HKCU", "Software\Microsoft\Inbox\Settings", "WarnOnDeleteSoftkey", 1)
        Else
            cRegistry.CreateValueDWORD("HKCU", "Software\Microsoft\Inbox\Settings", "WarnOnDeleteSoftkey", 0)
        End If

        CheckSMS_Setting()

    End Sub

    Private Sub chkThread_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkThread.Click

        If chkThread.Checked = True Then
            cRegistry.CreateValueDWORD("HKCU", "Software\Microsoft\Inbox\Settings\OEM", "SMSInboxThreadingDisabled", 1)
        Else
            cRegistry.CreateValueDWORD("HKCU", "Software\Microsoft\Inbox\Settings\OEM", "SMSInboxThreadingDisabled", 0)
        End If

        CheckSMS_Setting()

    End Sub

    Private Sub chkUnicode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUnicode.Click

        If chkUnicode.Checked = True Then
            cRegistry.CreateValueDWORD("HKCU", "Software\Microsoft\Inbox\Settings", "SMSUnicode", 1)
        Else
            cRegistry.CreateValueDWORD("HKCU", "Software\Microsoft\Inbox\Settings", "SMSUnicode", 0)
        End If

        CheckSMS_Setting()

    End Sub

    Private Sub chkDelivery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDelivery.Click

        If chkDelivery.Checked = True Then
            cRegistry.CreateValueDWORD("HKCU", "Software\Microsoft\Inbox\Settings", "SMSDeliveryNotify", 1)
        Else
            cRegistry.CreateValueDWORD("HKCU", "Software\Microsoft\Inbox\Settings", "SMSDeliveryNotify", 0)
        End If

        CheckSMS_Setting()

    End Sub

    Private Sub chkSentMsg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSentMsg.Click

        If chkSentMsg.Checked = True Then
            ' SMSNoSentMsg is written under HKLM, the same hive CheckSMS_Setting reads it from.
            cRegistry.CreateValueDWORD("HKLM", "Software\Microsoft\Inbox\Settings", "SMSNoSentMsg", 1)
        Else
            cRegistry.CreateValueDWORD("HKLM", "Software\Microsoft\Inbox\Settings", "SMSNoSentMsg", 0)
        End If

        CheckSMS_Setting()

    End Sub

    Private Sub chkTrashEmpty_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTrashEmpty.Click

        ' The values are inverted: ticked stores 0 and cleared stores 2. CheckSMS_Setting treats
        ' only 0 as ticked, so any nonzero value, including 2, shows cleared.
        If chkTrashEmpty.Checked = True Then
            cRegistry.CreateValueDWORD("HKCU", "Software\Microsoft\Inbox\Settings", "TrashEmpty", 0)
        Else
            cRegistry.CreateValueDWORD("HKCU", "Software\Microsoft\Inbox\Settings", "TrashEmpty", 2)
        End If

        CheckSMS_Setting()

    End Sub

    Private Sub chkSMSAcctPicker_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSMSAcctPicker.Click

        If chkSMSAcctPicker.Checked = True Then
            cRegistry.CreateValueDWORD("HKCU", "Software\Microsoft\Inbox\Settings", "AcctPicker", 1)
        Else
            cRegistry.CreateValueDWORD("HKCU", "Software\Microsoft\Inbox\Settings", "AcctPicker", 0)
        End If

        CheckSMS_Setting()

    End Sub

    ' Check Gest Touch
    Function CheckGestTouch() As Boolean

        On Error Resume Next

        Dim TouchDisabled As Integer = 0
        cRegistry.GetDWORDValue("HKCU", "ControlPanel\Gestures\Touch", "Disabled", TouchDisabled)

        ' Only an exact 1 ticks the box; 0 or a missing value leaves it cleared.
        If TouchDisabled = 1 Then
            chkTouch.Checked = True
            CheckGestTouch = True
        Else
            chkTouch.Checked = False
            CheckGestTouch = False
        End If

    End Function

    Private Sub chkTouch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTouch.Click

        If chkTouch.Checked = True Then
            cRegistry.CreateValueDWORD("HKCU", "ControlPanel\Gestures\Touch", "Disabled", 1)
        Else
            cRegistry.CreateValueDWORD("HKCU", "ControlPanel\Gestures\Touch", "Disabled", 0)
        End If

        CheckGestTouch()

    End Sub

    ' Check ClearType Support
    Sub CheckClearType()

        On Error Resume Next

        ' NoClearType starts at 1, so unless the read fills it in, the box shows cleared.
        Dim NoClearType As Integer = 1

        ' Creates the ClearTypeSettings key so that chkClearType_Click can write OffOnRotation
        ' into it.
        cRegistry.CreateKey("HKLM", "System\GDI\ClearTypeSettings")
        cRegistry.GetDWORDValue("HKLM", "Software\Microsoft\Shell", "NoClearType", NoClearType)

        ' Only an exact 1 clears the box; 0 or any other value ticks it.
        If NoClearType = 1 Then
            chkClearType.Checked = False
        Else
            chkClearType.Checked = True
        End If

    End Sub

    Private Sub chkClearType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkClearType.Click

        ' Ticking stores NoClearType 0 and clearing stores 1. OffOnRotation is written as 0 in
        ' both branches and is never read back by CheckClearType.
        If chkClearType.Checked = True Then
            cRegistry.CreateValueDWORD("HKLM", "Software\Microsoft\Shell", "NoClearType", 0)
            cRegistry.CreateValueDWORD("HKLM", "System\GDI\ClearTypeSettings", "OffOnRotation", 0)
        Else
            cRegistry.CreateValueDWORD("HKLM", "Software\Microsoft\Shell", "NoClearType", 1)
            cRegistry.CreateValueDWORD("HKLM", "System\GDI\ClearTypeSettings", "OffOnRotation", 0)
        End If

        CheckClearType()

    End Sub

    ''' <summary>
    ''' Writes the four soft-key text boxes back to the Today key registry entries, then reloads
    ''' them with GetSoftKeyFunc, so the boxes show what the registry holds after the apply.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdApply.Click

        On Error Resume Next

        Dim LeftKeyText As String = Trim(txtLeftSoftKeyText.Text)
        Dim LeftKeyFunc As String = Trim(txtLeftSoftApp.Text)

        Dim RightKeyText As String = Trim(txtRightSoftKeyText.Text)
        Dim RightKeyFunc As String = Trim(txtRightSoftApp.Text)

        ' An empty caption deletes the whole key, including any Open value in it. Captions are
        ' handled before commands, so the command step below can recreate the key. Example: an
        ' empty left caption with "\Windows\a.exe" as the left command deletes the left key, then
        ' recreates it holding only Open.
        If LeftKeyText = "" Then
            cRegistry.DeleteKey("HKCU", "Software\Microsoft\Today\Keys\112")
        Else
            cRegistry.CreateKey("HKCU", "Software\Microsoft\Today\Keys\112")
            cRegistry.CreateValueString("HKCU", "Software\Microsoft\Today\Keys\112", "", LeftKeyText)
        End If

        If RightKeyText = "" Then
            cRegistry.DeleteKey("HKCU", "Software\Microsoft\Today\Keys\113")
        Else
            cRegistry.CreateKey("HKCU", "Software\Microsoft\Today\Keys\113")
            cRegistry.CreateValueString("HKCU", "Software\Microsoft\Today\Keys\113", "", RightKeyText)
        End If

        ' An empty command removes only the Open value, leaving the caption in place.
        If LeftKeyFunc = "" Then
            cRegistry.DeleteValue("HKCU", "Software\Microsoft\Today\Keys\112", "Open")
        Else
            ' Creating the key again is needed because the caption step may have just deleted it.
            cRegistry.CreateKey("HKCU", "Software\Microsoft\Today\Keys\112")
            cRegistry.CreateValueString("HKCU", "Software\Microsoft\Today\Keys\112", "Open", LeftKeyFunc)
        End If

        If RightKeyFunc = "" Then
            cRegistry.DeleteValue("HKCU", "Software\Microsoft\Today\Keys\113", "Open")
        Else
            cRegistry.CreateKey("HKCU", "Software\Microsoft\Today\Keys\113")
            cRegistry.CreateValueString("HKCU", "Software\Microsoft\Today\Keys\113", "Open", RightKeyFunc)
        End If

        MsgBox("已经修改软键功能,转到""今日""可以看到效果.", MsgBoxStyle.Information, "软键管家")

        GetSoftKeyFunc()

    End Sub

    Private Sub cmdLeftAppBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLeftAppBrowse.Click

        ' The dialog is the shared FileDialog and opens in the program's own folder each time.
        FileDialog.InitialDirectory = AppPath()
        FileDialog.Filter = "可执行文件(*.exe;*.lnk)|*.exe;*.lnk"
        If FileDialog.ShowDialog() <> DialogResult.OK Then Exit Sub

        ' A cancelled dialog leaves the box as it was. The chosen path is stripped of nulls and
        ' spaces. An empty file name clears the box, which makes cmdApply remove the Open value.
        If Replace(Trim(FileDialog.FileName), vbNullChar, "") <> "" Then
            txtLeftSoftApp.Text = Replace(Trim(FileDialog.FileName), vbNullChar, "")
        Else
            txtLeftSoftApp.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Mirrors cmdLeftAppBrowse_Click for the right soft key: a cancelled dialog changes nothing,
    ''' and the chosen path is stripped of nulls and spaces before it fills txtRightSoftApp.
    ''' </summary>
    Private Sub cmdRightAppBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRightAppBrowse.Click

        FileDialog.InitialDirectory = AppPath()
        FileDialog.Filter = "可执行文件(*.exe;*.lnk)|*.exe;*.lnk"
        If FileDialog.ShowDialog() <> DialogResult.OK Then Exit Sub

        If Replace(Trim(FileDialog.FileName), vbNullChar, "") <> "" Then
            txtRightSoftApp.Text = Replace(Trim(FileDialog.FileName), vbNullChar, "")
        Else
            txtRightSoftApp.Text = ""
        End If

    End Sub

    Private Sub chkGPRSFlag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGPRSFlag.Click

        On Error Resume Next

        ' LegacyGprsNotification is set to 1 in both branches; only Flags2 differs (16 when
        ' ticked, 0 when cleared). Flags2 is the only value CheckGPRSFlag2 reads back.
        If chkGPRSFlag.Checked = True Then
            cRegistry.CreateValueDWORD("HKLM", "Software\Microsoft\Shell\TaskBar", "LegacyGprsNotification", 1)
            cRegistry.CreateValueDWORD("HKLM", "ControlPanel\Phone", "Flags2", 16)
        Else
            cRegistry.CreateValueDWORD("HKLM", "Software\Microsoft\Shell\TaskBar", "LegacyGprsNotification", 1)
            cRegistry.CreateValueDWORD("HKLM", "ControlPanel\Phone", "Flags2", 0)
        End If

        CheckGPRSFlag2()

    End Sub

    Private Sub cmdSetGPRS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSetGPRS.Click

        On Error Resume Next

        ' The button is disabled while the package is written and installed, so a second click
        ' cannot start the process again. It is enabled again at the end on every path.
        cmdSetGPRS.Enabled = False

        ' With On Error Resume Next, a failed write raises nothing, so WriteFile's result is the
        ' only sign the package was written whole.
        If Not WriteFile(My.Resources.GPRS_Set_CAB, "\Temp\GPRSSet.cab") Then
            MsgBox("移动GPRS安装文件释放失败！", MsgBoxStyle.Critical, "设置和优化")
        Else
            Me.Text = "正在设置GPRS"

            ' A short pause separates writing the CAB file from handing it to InstCAB.
            Wait(100)

            If InstCAB("\Temp\GPRSSet.cab") Then
                Me.Text = "设置和优化"
                MsgBox("GPRS设置已经完成。", MsgBoxStyle.Information, "设置和优化")
            Else
                MsgBox("GPRS设置失败！", MsgBoxStyle.Critical, "错误")
            End If
        End If

        cmdSetGPRS.Enabled = True


    End Sub

    ''' <summary>
    ''' Asks for confirmation and calls SoftReset only when Yes is chosen; No leaves the device
    ''' running.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click

        If MsgBox("确认要重新启动?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "重启") = MsgBoxResult.Yes Then
            SoftReset()
        End If

    End Sub


End Class
