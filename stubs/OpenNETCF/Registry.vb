' Stand-in for OpenNETCF.Win32's registry classes: only the members PocketTerminal calls, handed on
' to Microsoft.Win32.Registry (Mono keeps it in files under MONO_REGISTRY_PATH and HOME).
Namespace OpenNETCF.Win32

    Public Class Registry
        Public Shared ReadOnly CurrentUser As New RegistryKey(Microsoft.Win32.Registry.CurrentUser)
        Public Shared ReadOnly LocalMachine As New RegistryKey(Microsoft.Win32.Registry.LocalMachine)
    End Class

    ''' <summary>
    ''' As on the device, a key name may start with "\" and value names match whatever their case.
    ''' </summary>
    Public Class RegistryKey
        Private ReadOnly Key As Microsoft.Win32.RegistryKey

        Friend Sub New(ByVal Key As Microsoft.Win32.RegistryKey)
            Me.Key = Key
        End Sub

        Public Function OpenSubKey(ByVal name As String, Optional ByVal writable As Boolean = False) As RegistryKey
            Return Wrap(Key.OpenSubKey(name.TrimStart("\"c), writable))
        End Function

        Public Function CreateSubKey(ByVal subkey As String) As RegistryKey
            Return Wrap(Key.CreateSubKey(subkey.TrimStart("\"c)))
        End Function

        Public Function GetValue(ByVal name As String) As Object
            Return Key.GetValue(ValueName(name))
        End Function

        Public Sub SetValue(ByVal name As String, ByVal value As Object)
            Key.SetValue(ValueName(name), value)
        End Sub

        ''' <summary>
        ''' In alphabetical order, as the device lists them; Mono lists them as its folder does.
        ''' </summary>
        Public Function GetSubKeyNames() As String()
            GetSubKeyNames = Key.GetSubKeyNames()
            Array.Sort(GetSubKeyNames, StringComparer.OrdinalIgnoreCase)
        End Function

        Public Sub Flush()
            Key.Flush()
        End Sub

        Public Sub Close()
            Key.Close()
        End Sub

        Public Sub Dispose()
            Key.Close()
        End Sub

        ''' <summary>
        ''' The stored name that matches, ignoring case; a new value keeps the name given.
        ''' </summary>
        Private Function ValueName(ByVal name As String) As String
            For Each stored As String In Key.GetValueNames()
                If String.Compare(stored, name, True) = 0 Then Return stored
            Next
            Return name
        End Function

        Private Shared Function Wrap(ByVal Key As Microsoft.Win32.RegistryKey) As RegistryKey
            If Key Is Nothing Then Return Nothing
            Return New RegistryKey(Key)
        End Function
    End Class
End Namespace
