' Provides small network helpers built on HttpWebRequest and Dns. They read this machine's public
' address from a fixed service, test whether a URL answers, and get the first address of the local
' host name. Each helper catches its exceptions and returns an empty string or False instead.
Imports System.Net
Imports System.IO
Imports System.Text

Public Class CInternet

  ''' <summary>
  ''' Chooses which of two fixed services GetExternalIP queries.
  ''' </summary>
  Public Enum eProviderURL
    eMyIP = 0
    eJanWelker = 1
  End Enum

  Public Function GetExternalIP(ByVal Provider As eProviderURL) As String

    Dim strReturn As String = ""

    Try
      Dim content2 As String
      Dim stream2 As Stream
      Dim reader2 As StreamReader

      Dim strURL As String = ""
      Select Case Provider
        Case eProviderURL.eMyIP
          strURL = "http://myip.bdsw.de/"
        Case eProviderURL.eJanWelker
          strURL = "http://service.ipcheck.example/myip.ashx"
      End Select
      ' A Provider value outside the enum leaves strURL empty. WebRequest.Create then throws, and
      ' the catch returns an empty string.
      Dim request2 As HttpWebRequest = CType(WebRequest.Create(strURL), HttpWebRequest)
      Using response1 As HttpWebResponse = CType(request2.GetResponse, HttpWebResponse)

      stream2 = response1.GetResponseStream()
      reader2 = New StreamReader(stream2, Encoding.UTF8)

      content2 = reader2.ReadToEnd()
      stream2.Close()
      response1.Close()
      End Using

      ' The whole response body is returned as read, without trimming.
      strReturn = content2

    Catch ex As Exception

    End Try

    Return strReturn
  End Function

  Public Function IsPageAvailable(ByVal PageUrl As String) As Boolean
    Dim functionReturnValue As Boolean = False
    Try
      Dim content1 As String
      Dim stream1 As Stream
      Dim reader1 As StreamReader

      Dim request1 As HttpWebRequest = CType(WebRequest.Create(PageUrl), HttpWebRequest)
      Dim response1 As HttpWebResponse = CType(request1.GetResponse, HttpWebResponse)
      stream1 = response1.GetResponseStream()
      reader1 = New StreamReader(stream1, Encoding.UTF8)

      content1 = reader1.ReadToEnd()
      stream1.Close()
      response1.Close()
      ' Reached only when the request, the response and the full body read all complete.
      ' GetResponse throws for error status codes, so those give False.
      functionReturnValue = True
    Catch ex As Exception
      functionReturnValue = False
    End Try
    Return functionReturnValue
  End Function


  Public Function GetIP() As String

    Dim strReturn As String = ""

    Try
      Dim ipadresse As System.Net.IPAddress

      ' Takes the first entry of the address list for the local host name, or returns an empty
      ' string if the lookup throws.
      ipadresse = Dns.GetHostByName(Dns.GetHostName).AddressList(0)
      strReturn = ipadresse.ToString
    Catch ex As Exception

    End Try

    Return strReturn
  End Function

End Class
