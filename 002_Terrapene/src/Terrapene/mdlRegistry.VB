Option Strict Off
Option Explicit On
Namespace Terrapene
Module mdlRegistry
	
	Public Function CreateNewKey(ByVal ParentKeyHive As Microsoft.Win32.RegistryHive, ByVal SubKeyName As String) As Boolean
		Dim newKey As Microsoft.Win32.RegistryKey
		Dim sitekey As Microsoft.Win32.RegistryKey
		
		Try
            Select Case ParentKeyHive
                Case Microsoft.Win32.RegistryHive.ClassesRoot
                    newKey = Microsoft.Win32.Registry.ClassesRoot
                Case Microsoft.Win32.RegistryHive.CurrentConfig
                    newKey = Microsoft.Win32.Registry.CurrentConfig
                Case Microsoft.Win32.RegistryHive.CurrentUser
                    newKey = Microsoft.Win32.Registry.CurrentUser
                Case Microsoft.Win32.RegistryHive.DynData
                    newKey = Microsoft.Win32.Registry.DynData
                Case Microsoft.Win32.RegistryHive.LocalMachine
                    newKey = Microsoft.Win32.Registry.LocalMachine
                Case Microsoft.Win32.RegistryHive.PerformanceData
                    newKey = Microsoft.Win32.Registry.PerformanceData
                Case Microsoft.Win32.RegistryHive.Users
                    newKey = Microsoft.Win32.Registry.Users
            End Select

			sitekey = newKey.OpenSubKey(SubKeyName, True)
			
			If sitekey Is Nothing Then
				sitekey = newKey.CreateSubKey(SubKeyName)
			End If
			
			CreateNewKey = True
		Catch ex As Exception
			CreateNewKey = False
		End Try
	End Function
	
	Public Function SetKeyValue(ByVal ParentKeyHive As Microsoft.Win32.RegistryHive, ByVal SubKeyName As String, ByVal ValueName As String, ByVal Value As Object)
		Dim newKey As Microsoft.Win32.RegistryKey
		Dim sitekey As Microsoft.Win32.RegistryKey
		
		Try
            Select Case ParentKeyHive
                Case Microsoft.Win32.RegistryHive.ClassesRoot
                    newKey = Microsoft.Win32.Registry.ClassesRoot
                Case Microsoft.Win32.RegistryHive.CurrentConfig
                    newKey = Microsoft.Win32.Registry.CurrentConfig
                Case Microsoft.Win32.RegistryHive.CurrentUser
                    newKey = Microsoft.Win32.Registry.CurrentUser
                Case Microsoft.Win32.RegistryHive.DynData
                    newKey = Microsoft.Win32.Registry.DynData
                Case Microsoft.Win32.RegistryHive.LocalMachine
                    newKey = Microsoft.Win32.Registry.LocalMachine
                Case Microsoft.Win32.RegistryHive.PerformanceData
                    newKey = Microsoft.Win32.Registry.PerformanceData
                Case Microsoft.Win32.RegistryHive.Users
                    newKey = Microsoft.Win32.Registry.Users
            End Select

			sitekey = newKey.OpenSubKey(SubKeyName, True)
			
			If sitekey Is Nothing Then
				sitekey = newKey.CreateSubKey(SubKeyName)
			End If
			
			sitekey.SetValue(ValueName, Value)
		Catch ex As Exception
		End Try
		
	End Function
	
	Public Function QueryValue(ByVal ParentKeyHive As Microsoft.Win32.RegistryHive, ByVal SubKeyName As String, ByVal ValueName As String) As Object
		Dim newKey As Microsoft.Win32.RegistryKey
		Dim sitekey As Microsoft.Win32.RegistryKey
		
		Try
            Select Case ParentKeyHive
                Case Microsoft.Win32.RegistryHive.ClassesRoot
                    newKey = Microsoft.Win32.Registry.ClassesRoot
                Case Microsoft.Win32.RegistryHive.CurrentConfig
                    newKey = Microsoft.Win32.Registry.CurrentConfig
                Case Microsoft.Win32.RegistryHive.CurrentUser
                    newKey = Microsoft.Win32.Registry.CurrentUser
                Case Microsoft.Win32.RegistryHive.DynData
                    newKey = Microsoft.Win32.Registry.DynData
                Case Microsoft.Win32.RegistryHive.LocalMachine
                    newKey = Microsoft.Win32.Registry.LocalMachine
                Case Microsoft.Win32.RegistryHive.PerformanceData
                    newKey = Microsoft.Win32.Registry.PerformanceData
                Case Microsoft.Win32.RegistryHive.Users
                    newKey = Microsoft.Win32.Registry.Users
            End Select

			sitekey = newKey.OpenSubKey(SubKeyName)
			
			If sitekey Is Nothing Then
				Exit Function
			End If
			
			QueryValue = sitekey.GetValue(ValueName)
		Catch ex As Exception
			Exit Function
		End Try
		
	End Function
End Module
End Namespace
