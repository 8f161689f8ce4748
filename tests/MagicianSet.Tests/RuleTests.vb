''' <summary>
''' The rules that the jobs rest on: how the Check routines read their values, what empty soft-key
''' boxes delete, and how cRegistry keeps multi-strings and its callers' defaults.
''' </summary>
Public Class RuleTests
    Inherits FormTest

    <Fact>
    Public Sub Start_ShowsEachSettingAsItsRuleReadsIt()
        ' Each value differs from what checking its box writes, e.g. Flags2 17 against 16 and
        ' TurnOffAutoDeploy 2 against 1, so every box starts unchecked.
        SetValue(HKLM, "ControlPanel\Phone", "Flags2", 17)
        SetValue(HKCU, "Software\Microsoft\Inbox\Settings", "TrashEmpty", 2)
        ' Timeout 0 paired with the script that unchecking writes leaves the ring box unchecked.
        SetValue(HKCU, "ControlPanel\PhoneNetSelMode", "Timeout", 0)
        SetValue(HKCU, "ControlPanel\Sounds\RingTone0", "Script", "apw3r")
        SetValue(HKCU, "ControlPanel\Sip", "TurnOffAutoDeploy", 2)
        ' With the MMC profile named, the storage-card error box at load does not appear, so
        ' Messages stays empty.
        SetValue(HKLM, "System\StorageManager\Profiles\MMC", "Folder", "Storage Card")
        Open()

        Assert.Empty(Messages)
        Assert.False(Box("chkGPRSFlag").Checked)
        Assert.False(Box("chkTrashEmpty").Checked)
        Assert.False(Box("chkRingTone").Checked)
        Assert.False(Box("chkSip").Checked)
        Assert.False(Box("chkShowBatteryToday").Checked)
    End Sub

    <Fact>
    Public Sub SoftKeys_EmptyTextDeletesTheKeyAndEmptyProgramOnlyOpen()
        For Each Key As String In {"112", "113"}
            SetValue(HKCU, "Software\Microsoft\Today\Keys\" + Key, "", "Key" + Key)
            SetValue(HKCU, "Software\Microsoft\Today\Keys\" + Key, "Open", "\Windows\" + Key + ".exe")
        Next
        Open()
        Assert.Equal("Key112", Find(Of TextBox)("txtLeftSoftKeyText").Text)
        ' An empty text deletes key 112 whole, program value included.
        Find(Of TextBox)("txtLeftSoftKeyText").Text = ""
        Find(Of TextBox)("txtLeftSoftApp").Text = ""
        ' A program of one space counts as empty, so only Open under 113 is deleted and the text
        ' stays.
        Find(Of TextBox)("txtRightSoftApp").Text = " "
        Click("cmdApply")

        Assert.Null(HKCU.OpenSubKey("Software\Microsoft\Today\Keys\112"))
        Assert.Equal("Key113", Value(HKCU, "Software\Microsoft\Today\Keys\113", ""))
        Assert.Null(Value(HKCU, "Software\Microsoft\Today\Keys\113", "Open"))
    End Sub

    <Fact>
    Public Sub Registry_KeepsMultiStringsAndTheCallersDefaults()
        Dim Text As String = ""
        ' "a", NUL, "b", NUL is split into two strings; RemoveEmptyEntries drops the empty piece
        ' after the last NUL.
        Assert.Equal(0, cRegistry.CreateValueMultiSZ("HKLM", "Comm\Lists", "List", "a" + vbNullChar + "b" + vbNullChar))
        Assert.Equal(0, cRegistry.GetStringValue("HKLM", "Comm\Lists", "List", Text))
        Assert.Equal("a" + vbNullChar + "b" + vbNullChar, Text)

        ' A missing key and a missing value both return non-zero and leave 7 and "default" as the
        ' caller set them.
        Dim Number As Integer = 7
        Text = "default"
        Assert.NotEqual(0, cRegistry.GetDWORDValue("HKLM", "Comm\Missing", "Value", Number))
        Assert.NotEqual(0, cRegistry.GetStringValue("HKLM", "Comm\Lists", "Missing", Text))
        Assert.Equal(7, Number)
        Assert.Equal("default", Text)

        ' DeleteKey removes the key with its values, so deleting the value or the key again
        ' reports a non-zero code.
        Assert.Equal(0, cRegistry.DeleteKey("HKLM", "Comm\Lists"))
        Assert.NotEqual(0, cRegistry.DeleteValue("HKLM", "Comm\Lists", "List"))
        Assert.NotEqual(0, cRegistry.DeleteKey("HKLM", "Comm\Lists"))
    End Sub

End Class
