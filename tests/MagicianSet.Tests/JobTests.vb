''' <summary>
''' One test for each job of the settings window, through frmMain as the program joins it.
''' </summary>
Public Class JobTests
    Inherits FormTest

    Private Const Shell As String = "Software\Microsoft\Shell"
    Private Const Inbox As String = "Software\Microsoft\Inbox\Settings"
    Private Const OperatorNames As String = "Software\Microsoft\RIL\OperatorNames"

    <Fact>
    Public Sub Start_WritesAgentAndControlPanelEntryAndReadsSettings()
        ' Set before Open to show that the box is checked from what the form reads at load.
        SetValue(HKCU, "ControlPanel\Sip", "TurnOffAutoDeploy", 1)
        Open()

        ' On an emptied registry the single error box at load is the only message; any other box
        ' at start fails this.
        Assert.Equal({"错误: 获取存储卡名称出错，将默认设定为Storage Card！"}, Messages)
        Assert.Equal({"一般", "短信", "软键"}, Find(Of TabControl)("TabCtrlMain").TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
        Assert.Equal("重新启动", Form.Menu.MenuItems(0).Text)
        Assert.True(Box("chkSip").Checked)
        ' These values exist only because frmMain writes them at start, since the constructor
        ' emptied every hive.
        Assert.Equal("OpenWave", Value(HKLM, "Software\Microsoft\Windows\CurrentVersion\Internet Settings\User Agent", ""))
        Assert.Equal("{93B397B4-3325-4555-B7DB-0AD5F33BF066}", Value(HKCR, "MIME\Database\Content Type\text/vnd.wap.wml", "CLSID"))
        Assert.Equal("{93B397B4-3325-4555-B7DB-0AD5F33BF066}", Value(HKCR, "MIME\Database\Content Type\application/vnd.wap.wmlc", "CLSID"))
        Assert.Equal("123456789012345678901234567890123", Value(HKCU, "Software\Microsoft\ActiveSync", "DeviceID"))
        ' The DWORD reads back as a boxed Integer, so it equals the Integer literal.
        Assert.Equal(0, Value(HKLM, "ControlPanel\99", "Group"))
        Assert.Equal("MagicianSet.exe", Value(HKLM, "ControlPanel\MyCPL\99", "File"))
        Assert.Equal("设置和优化", Value(HKLM, "ControlPanel\MyCPL\99", "Name"))
    End Sub

    <Fact>
    Public Sub BatteryInTitleBar_WritesThreeValuesAndDeletesTwo()
        Open()
        ' Each click both toggles and writes; the second click sets ShowTitleBarClock back to 1
        ' and deletes the other two values instead of zeroing them.
        Click("chkShowBatteryToday")
        Assert.True(Box("chkShowBatteryToday").Checked)
        Assert.Equal(0, Value(HKLM, Shell, "ShowTitleBarClock"))
        Assert.Equal(1, Value(HKLM, Shell, "TBOpt"))
        Assert.Equal(1, Value(HKLM, "Software\Microsoft\Today", "AutoSingleLineDatePlugin"))

        Click("chkShowBatteryToday")
        Assert.False(Box("chkShowBatteryToday").Checked)
        Assert.Equal(1, Value(HKLM, Shell, "ShowTitleBarClock"))
        Assert.Null(Value(HKLM, Shell, "TBOpt"))
        Assert.Null(Value(HKLM, "Software\Microsoft\Today", "AutoSingleLineDatePlugin"))
    End Sub

    <Theory>
    <InlineData("chkSip", "ControlPanel\Sip", "TurnOffAutoDeploy")>
    <InlineData("chkTouch", "ControlPanel\Gestures\Touch", "Disabled")>
    Public Sub SwitchOff_WritesOneOrZero(ByVal box As String, ByVal key As String, ByVal name As String)
        Open()
        Click(box)
        ' Me.Box is needed because the parameter box hides the method of the same name.
        Assert.True(Me.Box(box).Checked)
        Assert.Equal(1, Value(HKCU, key, name))
        Click(box)
        Assert.False(Me.Box(box).Checked)
        Assert.Equal(0, Value(HKCU, key, name))
    End Sub

    <Fact>
    Public Sub RingDelay_WritesTimeoutAndScriptTogether()
        Open()
        ' Both values change on one click: checked writes Timeout 0 with one script, unchecked
        ' writes 3000 with the other.
        Click("chkRingTone")
        Assert.True(Box("chkRingTone").Checked)
        Assert.Equal(0, Value(HKCU, "ControlPanel\PhoneNetSelMode", "Timeout"))
        Assert.Equal("apw0pr", Value(HKCU, "ControlPanel\Sounds\RingTone0", "Script"))

        Click("chkRingTone")
        Assert.False(Box("chkRingTone").Checked)
        Assert.Equal(3000, Value(HKCU, "ControlPanel\PhoneNetSelMode", "Timeout"))
        Assert.Equal("apw3r", Value(HKCU, "ControlPanel\Sounds\RingTone0", "Script"))
        ' Three messages: the error box at load plus one per click, so index 2 belongs to the
        ' unchecking click.
        Assert.Equal(3, Messages.Count)
        Assert.StartsWith("设置响铃: 响铃方式和来电延迟设置完成", Messages(2))
    End Sub

    <Fact>
    Public Sub GprsAutoDisconnect_WritesMultiString()
        Const Planner As String = "Comm\ConnMgr\Planner\Settings"
        Open()
        ' Starts checked on an emptied registry.
        Assert.True(Box("chkAutoDisconnect").Checked)
        Click("chkAutoDisconnect")
        Assert.False(Box("chkAutoDisconnect").Checked)
        ' Unchecking writes a one-string list; Value returns a String() that Assert.Equal compares
        ' element by element.
        Assert.Equal({"~GPRS!"}, Value(HKLM, Planner, "SuspendResume"))

        Click("chkAutoDisconnect")
        Assert.True(Box("chkAutoDisconnect").Checked)
        ' Checking again writes an empty list rather than deleting the value, so Value returns a
        ' zero-length String().
        Assert.Empty(Value(HKLM, Planner, "SuspendResume"))
    End Sub

    <Fact>
    Public Sub GprsIcon_WritesFlags2()
        Open()
        Click("chkGPRSFlag")
        Assert.True(Box("chkGPRSFlag").Checked)
        Assert.Equal(1, Value(HKLM, "Software\Microsoft\Shell\TaskBar", "LegacyGprsNotification"))
        ' Checked stores 16 and unchecked 0 in an emptied registry; only these two numbers are
        ' asserted.
        Assert.Equal(16, Value(HKLM, "ControlPanel\Phone", "Flags2"))
        Click("chkGPRSFlag")
        Assert.False(Box("chkGPRSFlag").Checked)
        Assert.Equal(0, Value(HKLM, "ControlPanel\Phone", "Flags2"))
    End Sub

    <Fact>
    Public Sub ClearType_WritesNoClearTypeAndOffOnRotation()
        Open()
        Assert.False(Box("chkClearType").Checked)
        Click("chkClearType")
        Assert.True(Box("chkClearType").Checked)
        Assert.Equal(0, Value(HKLM, Shell, "NoClearType"))
        ' OffOnRotation is asserted only after checking; unchecking is checked through NoClearType
        ' alone.
        Assert.Equal(0, Value(HKLM, "System\GDI\ClearTypeSettings", "OffOnRotation"))
        Click("chkClearType")
        Assert.False(Box("chkClearType").Checked)
        Assert.Equal(1, Value(HKLM, Shell, "NoClearType"))
    End Sub

    <Fact>
    Public Sub OperatorNames_WriteThreeValuesAndDefaultDeletesThem()
        Open()
        Find(Of ComboBox)("cmbOpMobile").Text = "移动"
        ' The spaces around the name are trimmed both in the stored value and in the box.
        Find(Of ComboBox)("cmbOpUnicom").Text = " 联通 "
        Click("cmdSetOperatorNames")
        ' The mobile name is stored under two value names and the other name under one.
        Assert.Equal("移动", Value(HKLM, OperatorNames, "46000"))
        Assert.Equal("移动", Value(HKLM, OperatorNames, "46002"))
        Assert.Equal("联通", Value(HKLM, OperatorNames, "46001"))
        Assert.Equal("联通", Find(Of ComboBox)("cmbOpUnicom").Text)
        Assert.StartsWith("设置运营商显示: 运营商显示设置完成", Messages.Last())

        Find(Of ComboBox)("cmbOpMobile").Text = "[默认显示]"
        Find(Of ComboBox)("cmbOpUnicom").Text = ""
        Click("cmdSetOperatorNames")
        ' The key itself stays, since OpenSubKey must not return Nothing here; only its values go.
        Assert.Empty(HKLM.OpenSubKey(OperatorNames).GetValueNames())
        Assert.Equal("[默认显示]", Find(Of ComboBox)("cmbOpMobile").Text)
        ' An empty box is treated like the default entry and is reset to show it.
        Assert.Equal("[默认显示]", Find(Of ComboBox)("cmbOpUnicom").Text)
    End Sub

    <Fact>
    Public Sub SetUpGprs_WritesTheCabinetAndInstallsIt()
        ' The expected bytes come from the program's own resources, so the test holds no copy of
        ' the cabinet.
        Dim Cab As Byte() = New Resources.ResourceManager("MagicianSet.Resources", GetType(frmMain).Assembly).GetObject("GPRS_Set_CAB")
        ' Deleted first so the later read sees only what this click writes.
        IO.File.Delete("\Temp\GPRSSet.cab")
        Open()
        Click("cmdSetGPRS")
        Assert.Equal(Cab, IO.File.ReadAllBytes("\Temp\GPRSSet.cab"))
        Assert.Equal("设置和优化: GPRS设置已经完成。", Messages.Last())

        ' A cabinet whose path holds a space, as on a storage card, installs too.
        Dim Card As String = Environment.GetEnvironmentVariable("HOME") + "/Storage Card"
        IO.Directory.CreateDirectory(Card)
        IO.File.WriteAllBytes(Card + "/GPRSSet.cab", Cab)
        Dim InstCAB As MethodInfo = GetType(frmMain).Assembly.GetType("MagicianSet.modMain").GetMethod("InstCAB")
        ' InstCAB is called directly; the expected line shows the whole path, space included,
        ' arriving at the started installer as one argument, then /noui and a line feed.
        Assert.Equal("wceload: installing " + Card + "/GPRSSet.cab /noui" + vbLf, NativeOutput(1, Sub() InstCAB.Invoke(Nothing, {Card + "/GPRSSet.cab"})))

        ' With no installer to start, the job says it failed.
        Dim Path As String = Environment.GetEnvironmentVariable("PATH")
        ' With PATH naming a directory that does not exist, the installer cannot be started;
        ' Finally puts PATH back for the following tests.
        Environment.SetEnvironmentVariable("PATH", "/nonexistent")
        Try
            Click("cmdSetGPRS")
        Finally
            Environment.SetEnvironmentVariable("PATH", Path)
        End Try
        Assert.Equal("错误: GPRS设置失败！", Messages.Last())
    End Sub

    <Fact>
    Public Sub HelpIcons_ShowTheirBubble()
        ' Each help icon's control name maps to the caption its bubble shows.
        Dim Captions As New Dictionary(Of String, String) From {
            {"picHelpPower", "在今日标题栏上显示电量"}, {"picCloseSip", "输入法自动弹出特性"},
            {"picHelpWM6Touch", "滑屏特性"}, {"picHelp3SecDial", "延迟三秒响铃"}, {"picHelpGPRS", "GPRS图标"},
            {"picHelpGPRSD", "GPRS自动断开"}, {"picHelpClearType", "打开ClearType选项"}}
        Open()
        For Each Icon In Captions
            Assert.NotNull(Find(Of PictureBox)(Icon.Key).Image)
            Click(Icon.Key)
            ' Assert.Single needs exactly one visible window besides the main form, so each click
            ' must leave no earlier bubble showing.
            Dim Bubble As Form = Assert.Single(Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot Form AndAlso f.Visible))
            Assert.Equal(Icon.Value, Bubble.Text)
            ' Controls(0) is the label holding the bubble's body, which must not be empty.
            Assert.NotEmpty(Bubble.Controls(0).Text)
        Next
    End Sub

    <Fact>
    Public Sub SmsOptions_WriteTheirValues()
        ' Each row: box, hive, key, value name, value when checked, value when unchecked; only
        ' chkTrashEmpty writes 0 when checked and 2 when not.
        Dim Options As New List(Of Object()) From {
            New Object() {"chkThread", HKCU, Inbox + "\OEM", "SMSInboxThreadingDisabled", 1, 0},
            New Object() {"chkUnicode", HKCU, Inbox, "SMSUnicode", 1, 0},
            New Object() {"chkDelivery", HKCU, Inbox, "SMSDeliveryNotify", 1, 0},
            New Object() {"chkSentMsg", HKLM, Inbox, "SMSNoSentMsg", 1, 0},
            New Object() {"chkTrashEmpty", HKCU, Inbox, "TrashEmpty", 0, 2},
            New Object() {"chkSMSAcctPicker", HKCU, Inbox, "AcctPicker", 1, 0},
            New Object() {"chkWarnOnSoftkey", HKCU, Inbox, "WarnOnDeleteSoftkey", 1, 0},
            New Object() {"chkSMSSaveSent", HKCU, Inbox, "SaveSent", 1, 0}}
        Open()
        For Each O In Options
            ' The pair is built once before the loop, the opposite of the start state first, so
            ' two clicks test both writes and return the box to where it began; e.g. an unchecked
            ' box expects True, then False.
            For Each Checked As Boolean In {Not Box(O(0)).Checked, Box(O(0)).Checked}
                Click(O(0))
                Assert.Equal(Checked, Box(O(0)).Checked)
                Assert.Equal(If(Checked, O(4), O(5)), Value(O(1), O(2), O(3)))
            Next
        Next
    End Sub

    <Fact>
    Public Sub StorageCardName_WritesBothProfilesAndRefusesBlank()
        Open()
        ' A name of spaces only is refused before anything is written, so the profile key is never
        ' created.
        Find(Of ComboBox)("cbSDCard").Text = "  "
        Click("cmdSetSDCard")
        Assert.Equal("错误: 必须输入一个存储卡名称！", Messages.Last())
        Assert.Null(HKLM.OpenSubKey("System\StorageManager\Profiles\SDMMC"))

        Find(Of ComboBox)("cbSDCard").Text = "SD卡"
        Click("cmdSetSDCard")
        Assert.StartsWith("修改成功: 存储卡名称设置成功", Messages.Last())
        Assert.Equal("SD卡", Value(HKLM, "System\StorageManager\Profiles\SDMMC", "Folder"))
        Assert.Equal("SD卡", Value(HKLM, "System\StorageManager\Profiles\MMC", "Folder"))

        ' Disposing and opening again makes frmMain read the saved name at load.
        Form.Dispose()
        Open()
        Assert.Equal("SD卡", Find(Of ComboBox)("cbSDCard").Text)
        Assert.Contains("SD卡", Find(Of ComboBox)("cbSDCard").Items.Cast(Of String))

        ' With only the MMC profile named, the box shows that name.
        HKLM.DeleteSubKey("System\StorageManager\Profiles\SDMMC")
        Form.Dispose()
        Open()
        Assert.Equal("SD卡", Find(Of ComboBox)("cbSDCard").Text)
    End Sub

    <Fact>
    Public Sub SoftKeys_WriteTextAndProgram()
        Open()
        Find(Of TextBox)("txtLeftSoftKeyText").Text = "短信"
        Find(Of TextBox)("txtLeftSoftApp").Text = "\Windows\tmail.exe"
        Find(Of TextBox)("txtRightSoftKeyText").Text = "联系人"
        Click("cmdApply")
        ' The value name "" is the key's unnamed default value, holding the key's text; Open holds
        ' the program.
        Assert.Equal("短信", Value(HKCU, "Software\Microsoft\Today\Keys\112", ""))
        Assert.Equal("\Windows\tmail.exe", Value(HKCU, "Software\Microsoft\Today\Keys\112", "Open"))
        Assert.Equal("联系人", Value(HKCU, "Software\Microsoft\Today\Keys\113", ""))
        Assert.StartsWith("软键管家: 已经修改软键功能", Messages.Last())

        Form.Dispose()
        Open()
        Assert.Equal("\Windows\tmail.exe", Find(Of TextBox)("txtLeftSoftApp").Text)
        Assert.Equal("联系人", Find(Of TextBox)("txtRightSoftKeyText").Text)
    End Sub

    <Theory>
    <InlineData("cmdLeftAppBrowse", "txtLeftSoftApp")>
    <InlineData("cmdRightAppBrowse", "txtRightSoftApp")>
    Public Sub BrowseForProgram_PutsTheChosenPathInTheBox(ByVal button As String, ByVal box As String)
        Open()
        ' A cancelled dialog keeps the program already in the box.
        Find(Of TextBox)(box).Text = "\Windows\tmail.exe"
        FileToChoose = ""
        Click(button)
        Assert.Equal("\Windows\tmail.exe", Find(Of TextBox)(box).Text)

        ' The assembly's own path is a file that surely exists for the dialog to accept.
        FileToChoose = GetType(frmMain).Assembly.Location
        Click(button)
        Assert.Equal("可执行文件(*.exe;*.lnk)|*.exe;*.lnk", Dialog().Filter)
        Assert.Equal(FileToChoose, Find(Of TextBox)(box).Text)
    End Sub

    <Theory>
    <InlineData("Yes", True)>
    <InlineData("No", False)>
    Public Sub Restart_AsksThenResetsTheDevice(ByVal answer As String, ByVal resets As Boolean)
        Open()
        ' Set after Open, so the error box at load was still answered "OK" and only the restart
        ' question gets Yes or No.
        Me.Answer = answer
        ' The reset shows up as a line on standard error, so its presence tells whether the device
        ' was reset.
        Dim Output As String = NativeOutput(2, Sub() Form.Menu.MenuItems(0).PerformClick())
        Assert.Equal("重启: 确认要重新启动?", Messages.Last())
        Assert.Equal(resets, Output.Contains("SetSystemPowerState: no named state, flags 0x800000, options 0x1000"))
    End Sub

End Class
