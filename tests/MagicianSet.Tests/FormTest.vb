Imports System.Runtime.InteropServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test opens frmMain on the registry of its own run (HOME and MONO_REGISTRY_PATH), emptied
''' before the test. Message boxes are answered with Answer and what they said is kept in
''' Messages; an open-file dialog chooses FileToChoose, or is cancelled when that is empty.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    ''' <summary>
    ''' Set only by Open; Find, Click and Dialog all read it, so each test calls Open before them,
    ''' and Closer_Tick skips file dialogs until it is set.
    ''' </summary>
    Protected Form As frmMain
    ''' <summary>
    ''' Each entry is the box's caption, ": " and its text, added in the order the boxes appeared,
    ''' so Messages.Last() is the latest box.
    ''' </summary>
    Protected ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' Must match a button's Text exactly, or First throws inside the tick and the box stays open.
    ''' </summary>
    Protected Answer As String = "OK"
    ''' <summary>
    ''' Nothing leaves file dialogs alone, "" cancels them, and any other path is typed into the
    ''' dialog and opened.
    ''' </summary>
    Protected FileToChoose As String
    ''' <summary>
    ''' The timer ticks on the UI thread's message loop, which a modal box or dialog keeps pumping,
    ''' so the tick can close it and let the blocking call in the form return.
    ''' </summary>
    Private WithEvents Closer As New Timer With {.Interval = 20}

    Protected Shared ReadOnly HKLM As RegistryKey = Registry.LocalMachine
    Protected Shared ReadOnly HKCU As RegistryKey = Registry.CurrentUser
    Protected Shared ReadOnly HKCR As RegistryKey = Registry.ClassesRoot

    Protected Sub New()
        ' Refused without a separate registry because the next lines delete every subkey of all
        ' three hives.
        Assert.False(String.IsNullOrEmpty(Environment.GetEnvironmentVariable("MONO_REGISTRY_PATH")), "The tests need a registry of their own.")
        ' Emptying each hive stops values of an earlier test from reaching this one; the assembly
        ' attribute runs tests one at a time, so no other test shares the registry meanwhile.
        For Each Hive As RegistryKey In {HKLM, HKCU, HKCR}
            For Each Name As String In Hive.GetSubKeyNames()
                Hive.DeleteSubKeyTree(Name)
            Next
        Next
        ' Started before Open so boxes raised while frmMain loads are answered too.
        Closer.Start()
    End Sub

    Protected Sub Open()
        Form = New frmMain()
        Form.Show()
    End Sub

    Protected Function Find(Of T As Control)(ByVal name As String) As T
        ' Searches nested controls too; a missing name fails at index 0 and a wrong T fails in
        ' CType, so a misnamed control stops the test at once.
        Return CType(Form.Controls.Find(name, True)(0), T)
    End Function

    Protected Function Box(ByVal name As String) As CheckBox
        Return Find(Of CheckBox)(name)
    End Function

    ' Clicks as a user does, through the control's OnClick, so the form's Handles clause runs.
    Protected Sub Click(ByVal name As String)
        ' The reflected method still dispatches virtually, so a CheckBox's own OnClick runs and
        ' flips Checked, which the tests assert after each click.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Find(Of Control)(name), {EventArgs.Empty})
    End Sub

    Protected Shared Function Value(ByVal hive As RegistryKey, ByVal key As String, ByVal name As String) As Object
        Using SubKey As RegistryKey = hive.OpenSubKey(key)
            ' Nothing for a missing key or value, which is what the tests' Assert.Null checks.
            Return If(SubKey Is Nothing, Nothing, SubKey.GetValue(name))
        End Using
    End Function

    Protected Shared Sub SetValue(ByVal hive As RegistryKey, ByVal key As String, ByVal name As String, ByVal data As Object)
        ' SetValue without a kind infers it from the data, so an Integer is stored as a DWORD and
        ' a String as a string.
        Using SubKey As RegistryKey = hive.CreateSubKey(key)
            SubKey.SetValue(name, data)
        End Using
    End Sub

    Protected Function Dialog() As OpenFileDialog
        Return CType(GetType(frmMain).GetProperty("FileDialog", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form), OpenFileDialog)
    End Function

    Private Shared Function Field(ByVal owner As Object, ByVal type As Type, ByVal name As String) As Object
        ' The declaring type is passed in because GetField with NonPublic does not return private
        ' fields of a base class.
        Return type.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner)
    End Function

    Private Sub Closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Closer.Tick
        ' Snapshot taken first because clicking a box closes it and changes OpenForms during the
        ' loop.
        For Each Shown As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            ' Matched by the type's name alone, so no reference to that type is needed.
            If Shown.Visible AndAlso Shown.GetType().Name = "MessageBoxForm" Then
                Messages.Add(Shown.Text + ": " + Field(Shown, Shown.GetType(), "msgbox_text"))
                ' PerformClick closes the box and makes the form's MessageBox.Show return that
                ' button's result.
                Shown.Controls.OfType(Of Button)().First(Function(b) b.Text = Answer).PerformClick()
            End If
        Next
        ' Runs on every tick, even with no dialog up, so the next lines first check that the
        ' dialog's window is shown.
        If FileToChoose IsNot Nothing AndAlso Form IsNot Nothing Then
            ' The buttons and the name box are fields declared on FileDialog, not on
            ' OpenFileDialog, hence the type given to Field.
            Dim Open As Button = Field(Dialog(), GetType(FileDialog), If(FileToChoose = "", "cancelButton", "openSaveButton"))
            If Open.FindForm() IsNot Nothing AndAlso Open.FindForm().Visible Then
                CType(Field(Dialog(), GetType(FileDialog), "fileNameComboBox"), ComboBox).Text = FileToChoose
                Open.PerformClick()
            End If
        End If
    End Sub

    <DllImport("libc", EntryPoint:="open")> Private Shared Function OpenFile(ByVal path As String, ByVal flags As Integer, ByVal mode As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function dup(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function dup2(ByVal fd As Integer, ByVal fd2 As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function close(ByVal fd As Integer) As Integer
    End Function

    ' What native code and the programs it starts write to a stream (1 output, 2 error) while the
    ' action runs.
    Protected Shared Function NativeOutput(ByVal stream As Integer, ByVal action As Action) As String
        Dim Path As String = IO.Path.GetTempFileName()
        Dim Saved As Integer = dup(stream)
        ' The mode &O644 gives the owner read and write and everyone else read.
        Dim Fd As Integer = OpenFile(Path, &H241, &O644) ' O_WRONLY Or O_CREAT Or O_TRUNC
        ' Example: with stream 1, Saved keeps the old output, dup2 points descriptor 1 at the temp
        ' file, and Fd is closed because descriptor 1 now holds the file.
        dup2(Fd, stream)
        close(Fd)
        Try
            action()
        Finally
            ' Restored in Finally so a throwing action does not leave the rest of the run writing
            ' into the temp file.
            dup2(Saved, stream)
            close(Saved)
        End Try
        ' Read only after the stream is restored, so nothing more is written while it is read.
        Return IO.File.ReadAllText(Path)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer goes first so no tick touches forms that are being disposed; the loop then
        ' disposes frmMain and any bubble or dialog still open.
        Closer.Dispose()
        For Each Shown As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            Shown.Dispose()
        Next
    End Sub

End Class
