Option Strict Off
Option Explicit On
Namespace Terrapene
Module mdlRegistry
	
	Public Function CreateNewKey(ByVal ParentKeyHive As Microsoft.Win32.RegistryHive, ByVal SubKeyName As String) As Boolean
		Dim hiveKey As Microsoft.Win32.RegistryKey
		Dim subKey As Microsoft.Win32.RegistryKey
		
		Try
            Select Case ParentKeyHive
                Case Microsoft.Win32.RegistryHive.ClassesRoot
                    hiveKey = Microsoft.Win32.Registry.ClassesRoot
                Case Microsoft.Win32.RegistryHive.CurrentConfig
                    hiveKey = Microsoft.Win32.Registry.CurrentConfig
                Case Microsoft.Win32.RegistryHive.CurrentUser
                    hiveKey = Microsoft.Win32.Registry.CurrentUser
                Case Microsoft.Win32.RegistryHive.DynData
                    hiveKey = Microsoft.Win32.Registry.DynData
                Case Microsoft.Win32.RegistryHive.LocalMachine
                    hiveKey = Microsoft.Win32.Registry.LocalMachine
                Case Microsoft.Win32.RegistryHive.PerformanceData
                    hiveKey = Microsoft.Win32.Registry.PerformanceData
                Case Microsoft.Win32.RegistryHive.Users
                    hiveKey = Microsoft.Win32.Registry.Users
            End Select

			subKey = hiveKey.OpenSubKey(SubKeyName, True)
			
			If subKey Is Nothing Then
				subKey = hiveKey.CreateSubKey(SubKeyName)
			End If
			
			CreateNewKey = True
		Catch ex As Exception
			CreateNewKey = False
		End Try
	End Function
	
	Public Function SetKeyValue(ByVal ParentKeyHive As Microsoft.Win32.RegistryHive, ByVal SubKeyName As String, ByVal ValueName As String, ByVal Value As Object)
		Dim hiveKey As Microsoft.Win32.RegistryKey
		Dim subKey As Microsoft.Win32.RegistryKey
		
		Try
            Select Case ParentKeyHive
                Case Microsoft.Win32.RegistryHive.ClassesRoot
                    hiveKey = Microsoft.Win32.Registry.ClassesRoot
                Case Microsoft.Win32.RegistryHive.CurrentConfig
                    hiveKey = Microsoft.Win32.Registry.CurrentConfig
                Case Microsoft.Win32.RegistryHive.CurrentUser
                    hiveKey = Microsoft.Win32.Registry.CurrentUser
                Case Microsoft.Win32.RegistryHive.DynData
                    hiveKey = Microsoft.Win32.Registry.DynData
                Case Microsoft.Win32.RegistryHive.LocalMachine
                    hiveKey = Microsoft.Win32.Registry.LocalMachine
                Case Microsoft.Win32.RegistryHive.PerformanceData
                    hiveKey = Microsoft.Win32.Registry.PerformanceData
                Case Microsoft.Win32.RegistryHive.Users
                    hiveKey = Microsoft.Win32.Registry.Users
            End Select

			subKey = hiveKey.OpenSubKey(SubKeyName, True)
			
			If subKey Is Nothing Then
				subKey = hiveKey.CreateSubKey(SubKeyName)
			End If
			
			subKey.SetValue(ValueName, Value)
		Catch ex As Exception
		End Try
		
	End Function
	
	Public Function QueryValue(ByVal ParentKeyHive As Microsoft.Win32.RegistryHive, ByVal SubKeyName As String, ByVal ValueName As String) As Object
		Dim hiveKey As Microsoft.Win32.RegistryKey
		Dim subKey As Microsoft.Win32.RegistryKey
		
		Try
            Select Case ParentKeyHive
                Case Microsoft.Win32.RegistryHive.ClassesRoot
                    hiveKey = Microsoft.Win32.Registry.ClassesRoot
                Case Microsoft.Win32.RegistryHive.CurrentConfig
                    hiveKey = Microsoft.Win32.Registry.CurrentConfig
                Case Microsoft.Win32.RegistryHive.CurrentUser
                    hiveKey = Microsoft.Win32.Registry.CurrentUser
                Case Microsoft.Win32.RegistryHive.DynData
                    hiveKey = Microsoft.Win32.Registry.DynData
                Case Microsoft.Win32.RegistryHive.LocalMachine
                    hiveKey = Microsoft.Win32.Registry.LocalMachine
                Case Microsoft.Win32.RegistryHive.PerformanceData
                    hiveKey = Microsoft.Win32.Registry.PerformanceData
                Case Microsoft.Win32.RegistryHive.Users
                    hiveKey = Microsoft.Win32.Registry.Users
            End Select

			subKey = hiveKey.OpenSubKey(SubKeyName)
			
			If subKey Is Nothing Then
				Exit Function
			End If
			
			QueryValue = subKey.GetValue(ValueName)
		Catch ex As Exception
			Exit Function
		End Try
		
	End Function
End Module
End Namespace
