' Stand-in for the update service agent (DWUpdateServiceLib.Agent, agent.exe).
' It reads the update listing of a product from where the product's registration points:
'   HKLM\Software\Minedex\Products\{code}  values ProductCode, Version, UpdateLocation
' UpdateLocation is an http URL or a folder holding updates.xml:
'   <updates>
'     <update><title/><description/><version>1.2.0.0</version><product>{code}</product><file>setup.exe</file></update>
'   </updates>
' file is relative to the location (or absolute). The updates of a product are the entries with its
' code whose version is newer than the registered Version.
Imports System.Xml
Imports Microsoft.Win32

Namespace DWUpdateServiceLib

    Public Class Agent
        ''' <summary>True when the product's listing can be read.</summary>
        Public Function IsConnectedEx(ByVal productCode As String) As Boolean
            Try
                EnumUpdates(productCode)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Throws when the product is not registered or its listing cannot be read.</summary>
        Public Function EnumUpdates(ByVal productCode As String) As Updates
            Dim product As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Minedex\Products\" & productCode)
            Dim location As New Uri(CStr(product.GetValue("UpdateLocation")).TrimEnd("/"c, "\"c) & "/")
            Dim installed As New Version(CStr(product.GetValue("Version")))
            Dim listing As New XmlDocument
            listing.Load(New Uri(location, "updates.xml").AbsoluteUri)

            Dim found As New Updates
            For Each entry As XmlElement In listing.DocumentElement.SelectNodes("update")
                If String.Equals(entry("product").InnerText, productCode, StringComparison.OrdinalIgnoreCase) _
                  AndAlso New Version(entry("version").InnerText) > installed Then
                    found.Add(New Update(entry("title").InnerText, entry("description").InnerText, New Uri(location, entry("file").InnerText).AbsoluteUri))
                End If
            Next
            Return found
        End Function
    End Class

    Public Class Updates
        Inherits System.Collections.ObjectModel.Collection(Of Update)
    End Class

    Public Class Update
        Public ReadOnly Title As String
        Public ReadOnly Description As String
        ''' <summary>Where the installer is downloaded from.</summary>
        Public ReadOnly Location As String

        Public Sub New(ByVal title As String, ByVal description As String, ByVal location As String)
            Me.Title = title
            Me.Description = description
            Me.Location = location
        End Sub
    End Class

End Namespace
