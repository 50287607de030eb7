' Drives the real MainForm through its controls, with the native library's stand-in beside it
' and MACHINEID_ROOT pointed at a small machine written to a temporary folder.
Public Class MainFormTests
    Implements IDisposable

    ''' <summary>
    ''' The tests treat the first of the three eight-digit uppercase hex groups as the disk's group,
    ''' because only that group changes when the serial changes.
    ''' </summary>
    Private Const IdOfThreeGroups As String = "^[0-9A-F]{8}-[0-9A-F]{8}-[0-9A-F]{8}$"
    ''' <summary>
    ''' A random folder name gives each test instance its own machine tree, and Dispose deletes it
    ''' recursively.
    ''' </summary>
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly form As New MainForm()

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from serial DISK-1 with CPU
    ''' flags "fpu sse".
    ''' </summary>
    Public Sub New()
        WriteMachine("DISK-1", "fpu sse")
        Environment.SetEnvironmentVariable("MACHINEID_ROOT", root)
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Directory.Delete(root, True)
    End Sub

    ''' <summary>
    ''' Later calls overwrite the same three files, so a test can change the machine that the next
    ''' click reads.
    ''' </summary>
    Private Sub WriteMachine(ByVal serial As String, ByVal flags As String)
        Dim files As New Dictionary(Of String, String) From {
            {"sys/block/sda/serial", serial},
            {"proc/cpuinfo", "processor" & vbTab & ": 0" & vbLf & "vendor_id" & vbTab & ": TestVendor" & vbLf &
                "model name" & vbTab & ": Test CPU" & vbLf & "flags" & vbTab & ": " & flags & vbLf & vbLf},
            {"sys/class/dmi/id/bios_vendor", "Test BIOS"}}
        For Each entry In files
            Dim target = Path.Combine(root, entry.Key)
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            File.WriteAllText(target, entry.Value)
        Next
    End Sub

    ''' <summary>
    ''' This searches nested controls by name; index (0) throws if no control has the name, and
    ''' CType throws if the control has the wrong type.
    ''' </summary>
    Private Function Find(Of T As Control)(ByVal name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' PerformClick runs the Click handler synchronously, so tbMID already holds the new ID when it
    ''' is read.
    ''' </summary>
    Private Function ClickGetMachineID() As String
        Find(Of Button)("Button1").PerformClick()
        Return Find(Of TextBox)("tbMID").Text
    End Function

    <Fact>
    Public Sub ProgramStarts()
        ' The path is quoted so spaces survive; the program still running after three seconds
        ' counts as a successful start.
        Dim start As New ProcessStartInfo("mono", """" & GetType(MainForm).Assembly.Location & """") With {.UseShellExecute = False}
        Using program = Process.Start(start)
            Threading.Thread.Sleep(3000)
            Assert.False(program.HasExited)
            program.Kill()
        End Using
    End Sub

    <Fact>
    Public Sub GetMachineIdFromSelectedHardware()
        Dim id = ClickGetMachineID()
        Assert.Matches(IdOfThreeGroups, id)
        Dim groups = id.Split("-"c)

        Find(Of CheckBox)("cbUseHDD").Checked = False
        ' For example, "AAAAAAAA-BBBBBBBB-CCCCCCCC" becomes "BBBBBBBB-CCCCCCCC".
        Assert.Equal(groups(1) & "-" & groups(2), ClickGetMachineID())

        Find(Of CheckBox)("cbUseHDD").Checked = True
        WriteMachine("DISK-2", "fpu sse")
        Dim other = ClickGetMachineID().Split("-"c)
        Assert.NotEqual(groups(0), other(0))
        Assert.Equal(groups.Skip(1), other.Skip(1))

        Find(Of CheckBox)("cbUseHDD").Checked = False
        Find(Of CheckBox)("cbUseCPU").Checked = False
        Find(Of CheckBox)("cbUseBIOS").Checked = False
        ' When no source is selected, the ID is empty.
        Assert.Equal("", ClickGetMachineID())
    End Sub

    <Fact>
    Public Sub AddExtraInfo()
        Dim plain = ClickGetMachineID()
        Dim extraInfo = Find(Of CheckBox)("cbExtraInfo"), box = Find(Of TextBox)("tbExtraInfo")

        extraInfo.Checked = True
        Assert.True(box.Enabled)
        box.Text = "abc"
        Dim groups = ClickGetMachineID().Split("-"c)
        ' Zip pairs the groups by position, so every group must change when extra text is added.
        Assert.All(plain.Split("-"c).Zip(groups, Function(before, after) before <> after), AddressOf Assert.True)

        extraInfo.Checked = False
        Assert.Equal("", box.Text)
        Assert.False(box.Enabled)
        Assert.Equal(plain, ClickGetMachineID())
    End Sub

    <Fact>
    Public Sub ChangeSeparator()
        Dim plain = ClickGetMachineID()
        Dim groups = plain.Split("-"c)
        Dim separator = Find(Of CheckBox)("cbSep"), box = Find(Of TextBox)("tbSep")

        separator.Checked = True
        box.Text = "+"
        Assert.Equal(String.Join("+", groups), ClickGetMachineID())
        box.Text = ""
        ' With an empty separator the groups are joined into 24 characters.
        Assert.Equal(String.Join("", groups), ClickGetMachineID())

        separator.Checked = False
        Assert.Equal(plain, ClickGetMachineID())
    End Sub

    <Fact>
    Public Sub DetectVirtualMachine()
        ' The "hypervisor" flag is ignored until cbVM is checked.
        WriteMachine("DISK-1", "fpu hypervisor sse")
        Assert.Matches(IdOfThreeGroups, ClickGetMachineID())
        Find(Of CheckBox)("cbVM").Checked = True
        Assert.Equal("Virtual Machine detected!", ClickGetMachineID())

        ' cbVM stays checked, so this shows that detection follows the current flags.
        WriteMachine("DISK-1", "fpu sse")
        Assert.Matches(IdOfThreeGroups, ClickGetMachineID())
    End Sub
End Class
