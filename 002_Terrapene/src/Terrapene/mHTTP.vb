Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Namespace Terrapene
Module mHTTP
	
	Public m_SafeChar(255) As Boolean
	
    Public Function GetPortFromURL(ByVal strURL As String) As Integer

        Dim iStart As Integer
        Dim iEnd As Integer

        ' Determine where the host starts and ends
        iStart = InStr(1, strURL, "://")
        If iStart = 0 Then
            iStart = 1
        Else
            iStart = iStart + 3
        End If

        ' Do we have a port (a colon before the host's end; one after it belongs to the path)
        iEnd = InStr(iStart, strURL, ":")
        If iEnd > InStr(iStart, strURL & "/", "/") Then iEnd = 0

        If iEnd = 0 Then
            If LCase(GetProtoFromURL(strURL)) = "https" Then
                GetPortFromURL = 443
            Else
                GetPortFromURL = 80
            End If
        Else
            iStart = iEnd + 1

            ' The port ends at the next / or at the end of the URL
            iEnd = InStr(iStart, strURL, "/")
            If iEnd = 0 Then iEnd = Len(strURL) + 1

            GetPortFromURL = CInt(Mid(strURL, iStart, iEnd - iStart))
        End If

    End Function
	
	Function GetScriptFromURL(ByVal strURL As String) As String

        Dim iStart As Integer
        Dim iEnd As Integer

        ' Determine where the host starts and ends
        iStart = InStr(1, strURL, "://")
        If iStart = 0 Then
            iStart = 1
        Else
            iStart = iStart + 3
        End If

        iEnd = InStr(iStart, strURL, "/")

        If iEnd = 0 Then
            GetScriptFromURL = "/"
            Exit Function
        End If

        GetScriptFromURL = Mid(strURL, iEnd)
    End Function
	
	
	''' <summary>
	''' Without "://" the protocol is taken to be "http". Otherwise the text before it is returned
	''' with its case unchanged.
	''' </summary>
	Function GetProtoFromURL(ByVal strURL As String) As String

        Dim iEnd As Integer


        ' Determine where the host starts and ends
        iEnd = InStr(1, strURL, "://")
        If iEnd = 0 Then
            GetProtoFromURL = "http"
        Else
            GetProtoFromURL = Mid(strURL, 1, iEnd - 1)
        End If
        
    End Function
	
	Function GetDomainFromURL(ByVal strURL As String) As String

        Dim iStart As Integer
        Dim iEnd As Integer

        ' Determine where the host starts and ends
        iStart = InStr(1, strURL, "://")
        If iStart = 0 Then
            iStart = 1
        Else
            iStart = iStart + 3
        End If

        ' Do we have a port (a colon before the host's end; one after it belongs to the path)
        iEnd = InStr(iStart, strURL, ":")
        If iEnd > InStr(iStart, strURL & "/", "/") Then iEnd = 0

        If iEnd = 0 Then
            iEnd = InStr(iStart, strURL, "/")
            If iEnd = 0 Then iEnd = Len(strURL) + 1
        End If

        GetDomainFromURL = Mid(strURL, iStart, iEnd - iStart)
    End Function

    Function UrlDecode(ByVal sEncoded As String) As String
        UrlDecode = System.Web.HttpUtility.UrlDecode(sEncoded)
    End Function

    Function URLEncode(ByVal txt As String) As String
        URLEncode = System.Web.HttpUtility.UrlEncode(txt)
    End Function
End Module
End Namespace
