' Exposes SOAP web methods that return a fixed greeting, values read from connection-string
' entries in the configuration, and the names of entries in a folder under the application root.
' Each method reads configuration on its own call, and no state is shared between them.
Imports System.Web.Services
Imports System.ComponentModel
Imports System.Web
Imports System.IO
Imports System.Configuration
Imports System.Web.Configuration
<System.Web.Services.WebService(Namespace:="http://tempuri.org/")>
<System.Web.Services.WebServiceBinding(ConformsTo:=WsiProfiles.BasicProfile1_1)>
<ToolboxItem(False)>
Public Class WebService
    Inherits System.Web.Services.WebService

    <WebMethod()>
    Public Function HelloWorld() As String
        Return "Hello World"
    End Function
    <WebMethod()>
    Public Function GetVersion() As String
        Return ConfigurationManager.ConnectionStrings("version").ConnectionString
    End Function
    <WebMethod()>
    Public Function GetUrl() As String
        ' The two entries are joined with no separator, so "url1" must carry any trailing slash
        ' itself.
        Return ConfigurationManager.ConnectionStrings("url1").ConnectionString & ConfigurationManager.ConnectionStrings("directory").ConnectionString
    End Function
    <WebMethod()>
    Public Function GetZips() As String()
        ' The configured folder is appended directly to the application root path. The call
        ' returns subfolders as well as files, so the result is not limited to zip files.
        Dim data As String() = Directory.GetFileSystemEntries(HttpRuntime.AppDomainAppPath & ConfigurationManager.ConnectionStrings("directorys").ConnectionString)
        For i As Integer = 0 To data.Length - 1
            ' Replaces each full path in place with its bare name.
            data(i) = Path.GetFileName(data(i))
        Next
        Return data
    End Function
End Class
