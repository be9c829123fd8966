Imports Microsoft.Win32

''' <summary>
''' Registration of the Interop UserControls as ActiveX controls, called from their
''' ComRegisterFunction and ComUnregisterFunction methods: adds or removes the Control,
''' MiscStatus, TypeLib and Version keys under the class's CLSID.
''' </summary>
Friend Module ComRegistration

    Friend Sub RegisterControl(ByVal controlType As Type)
        Using clsid As RegistryKey = Registry.ClassesRoot.CreateSubKey("CLSID\" & controlType.GUID.ToString("B"))
            clsid.CreateSubKey("Control").Close()
            Using misc As RegistryKey = clsid.CreateSubKey("MiscStatus")
                misc.SetValue("", "131457")
            End Using
            Using typeLib As RegistryKey = clsid.CreateSubKey("TypeLib")
                typeLib.SetValue("", System.Runtime.InteropServices.Marshal.GetTypeLibGuidForAssembly(controlType.Assembly).ToString("B"))
            End Using
            Using version As RegistryKey = clsid.CreateSubKey("Version")
                Dim assemblyVersion As Version = controlType.Assembly.GetName().Version
                version.SetValue("", assemblyVersion.Major & "." & assemblyVersion.Minor)
            End Using
        End Using
    End Sub

    Friend Sub UnregisterControl(ByVal controlType As Type)
        Registry.ClassesRoot.DeleteSubKeyTree("CLSID\" & controlType.GUID.ToString("B"), False)
    End Sub

End Module
