Imports Microsoft.Win32

''' <summary>
''' Registration of the Interop UserControls as ActiveX controls, called from their
''' ComRegisterFunction and ComUnregisterFunction methods: adds or removes the Control,
''' MiscStatus, TypeLib and Version keys under the class's CLSID.
''' </summary>
Friend Module ComRegistration

    Friend Sub RegisterControl(ByVal t As Type)
        Using clsid As RegistryKey = Registry.ClassesRoot.CreateSubKey("CLSID\" & t.GUID.ToString("B"))
            clsid.CreateSubKey("Control").Close()
            Using misc As RegistryKey = clsid.CreateSubKey("MiscStatus")
                misc.SetValue("", "131457")
            End Using
            Using typeLib As RegistryKey = clsid.CreateSubKey("TypeLib")
                typeLib.SetValue("", System.Runtime.InteropServices.Marshal.GetTypeLibGuidForAssembly(t.Assembly).ToString("B"))
            End Using
            Using version As RegistryKey = clsid.CreateSubKey("Version")
                Dim v As Version = t.Assembly.GetName().Version
                version.SetValue("", v.Major & "." & v.Minor)
            End Using
        End Using
    End Sub

    Friend Sub UnregisterControl(ByVal t As Type)
        Registry.ClassesRoot.DeleteSubKeyTree("CLSID\" & t.GUID.ToString("B"), False)
    End Sub

End Module
