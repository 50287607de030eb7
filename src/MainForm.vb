''' <summary>
''' Windows form that builds a machine ID through the native MachineID.dll functions declared below.
''' Button1 optionally screens for a virtual machine, then passes the checkbox and textbox choices
''' to the DLL setters before asking it for the ID. Two checkboxes enable or disable their matching
''' textboxes.
''' </summary>
Public Class MainForm

#Region "DLL Prototypes"
    'Visual Basic  
    Public Declare Sub SetHardware Lib "MachineID.dll" (ByVal HDD As Boolean, ByVal CPU As Boolean, ByVal BIOS As Boolean)

    Public Declare Function GetMachineID Lib "MachineID.dll" () As String

    Public Declare Sub UserExtraInfo Lib "MachineID.dll" (ByVal Value As String)

    Public Declare Sub SetSeparator Lib "MachineID.dll" (ByVal Value As String)

    Public Declare Function IsVirtualMachine Lib "MachineID.dll" () As Boolean
#End Region

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' AndAlso means IsVirtualMachine is called only when cbVM is checked, and a detected VM
        ' skips ID generation entirely.
        If cbVM.Checked = True AndAlso IsVirtualMachine() Then
            tbMID.Text = "Virtual Machine detected!"
            Exit Sub
        End If

        ' All setters run before GetMachineID so the returned ID reflects the current form
        ' choices.
        SetHardware(cbUseHDD.Checked, cbUseCPU.Checked, cbUseBIOS.Checked)
        UserExtraInfo(If(cbExtraInfo.Checked, tbExtraInfo.Text, ""))
        ' An unchecked cbSep falls back to "-", while a checked one passes tbSep text as typed,
        ' even if empty.
        SetSeparator(If(cbSep.Checked, tbSep.Text, "-"))
        tbMID.Text = GetMachineID()
    End Sub

    Private Sub cbExtraInfo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbExtraInfo.CheckedChanged
        If cbExtraInfo.Checked = True Then
            tbExtraInfo.Enabled = True
            tbExtraInfo.Focus()
        Else
            tbExtraInfo.Text = ""
            tbExtraInfo.Enabled = False
        End If
    End Sub

    Private Sub cbSep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSep.CheckedChanged
        If cbSep.Checked = True Then
            tbSep.Enabled = True
            tbSep.Focus()
        Else
            tbSep.Text = ""
            tbSep.Enabled = False
        End If
    End Sub

End Class
