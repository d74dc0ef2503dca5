''' <summary>
''' Checks a web service expected at localhost port 8080: each test fetches a method's XML answer
''' over HTTP and compares it with strings read from the source Web.config, or with a file it
''' creates in the zips folder.
''' </summary>
Public Class WebServiceTests
    Const Src = "../../../../src/"
    Shared Function Setting(name As String) As String
        ' Single throws unless exactly one add element carries this name attribute.
        Return XElement.Load(Src & "Web.config")...<add>.Single(Function(e) e.@name = name).@connectionString
    End Function
    Shared Async Function Answer(method As String) As Task(Of XElement)
        Return XElement.Parse(Await New Net.Http.HttpClient().GetStringAsync("http://localhost:8080/WebService.asmx/" & method))
    End Function
    Public Shared ReadOnly Answers As New TheoryData(Of String, String) From {
        {"HelloWorld", "Hello World"},
        {"GetVersion", Setting("version")},
        {"GetUrl", Setting("url1") & Setting("directory")}
    }
    <Theory, MemberData(NameOf(Answers))>
    Public Async Function AnswersString(method As String, expected As String) As Task
        Assert.Equal(expected, (Await Answer(method)).Value)
    End Function
    <Fact>
    Public Async Function GetZipsListsTheFolder() As Task
        ' The empty file exists only for this test; Finally deletes it even when the assertion
        ' fails.
        IO.File.WriteAllText(Src & "zips/test.zip", "")
        Try
            Assert.Contains("test.zip", (Await Answer("GetZips")).Elements.Select(Function(e) e.Value))
        Finally
            IO.File.Delete(Src & "zips/test.zip")
        End Try
    End Function
End Class
