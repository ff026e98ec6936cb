''' <summary>
''' Names the virtual machine the program runs in, from the manufacturer and model that Windows
''' reports for the computer (WMI Win32_ComputerSystem). elLoadRegistrationInfo appends
''' " DETECTED", so a physical computer gives "NONE" and an unreadable report "UNKNOWN".
''' </summary>
Friend Class VirtualMachine

    Friend Function GetVMInfo() As String
        Dim Manufacturer As String = ""
        Dim Model As String = ""
        Try
            Using Searcher As New System.Management.ManagementObjectSearcher("SELECT Manufacturer, Model FROM Win32_ComputerSystem")
                For Each SystemInfo As System.Management.ManagementObject In Searcher.Get()
                    Manufacturer = ToUpperEL(CStr(SystemInfo("Manufacturer")))
                    Model = ToUpperEL(CStr(SystemInfo("Model")))
                Next
            End Using
        Catch ex As Exception
            Return "UNKNOWN"
        End Try

        If Manufacturer.Contains("VMWARE") Or Model.Contains("VMWARE") Then Return "VMWARE"
        If Model.Contains("VIRTUALBOX") Then Return "VIRTUALBOX"
        If Manufacturer.Contains("MICROSOFT") And Model.Contains("VIRTUAL") Then Return "HYPER-V"
        If Manufacturer.Contains("XEN") Then Return "XEN"
        If Manufacturer.Contains("QEMU") Or Model.Contains("KVM") Then Return "KVM"
        If Manufacturer.Contains("PARALLELS") Then Return "PARALLELS"
        Return "NONE"
    End Function
End Class
