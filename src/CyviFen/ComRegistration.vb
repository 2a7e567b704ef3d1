''' <summary>
''' Called from InteropUserControl's COM register and unregister functions. COM registration
''' writes the class's CLSID key; these add and remove the keys that tell COM hosts the class is
''' an ActiveX control.
''' </summary>
Friend Module ComRegistration

    ' OLEMISC_RECOMPOSEONRESIZE, INSIDEOUT, ACTIVATEWHENVISIBLE, SETCLIENTSITEFIRST
    Private Const MiscStatus As String = "131457"

    Private Function ClassKeyName(ByVal t As Type) As String
        Return "CLSID\" & t.GUID.ToString("B")
    End Function

    Public Sub RegisterControl(ByVal t As Type)
        Using oKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(ClassKeyName(t))
            oKey.CreateSubKey("Control").Close()
            Using oMisc As Microsoft.Win32.RegistryKey = oKey.CreateSubKey("MiscStatus")
                oMisc.SetValue("", MiscStatus)
            End Using
        End Using
    End Sub

    Public Sub UnregisterControl(ByVal t As Type)
        Using oKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(ClassKeyName(t), True)
            If oKey Is Nothing Then Return
            oKey.DeleteSubKey("Control", False)
            oKey.DeleteSubKey("MiscStatus", False)
        End Using
    End Sub

End Module
