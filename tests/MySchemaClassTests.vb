Imports System.IO
Imports Xunit

Public Class MySchemaClassTests
    ''' <summary>
    ''' Opening schema tag binding the xs prefix to the XML Schema namespace; each test appends its
    ''' own content and the closing tag.
    ''' </summary>
    Private Const Xs As String = "<xs:schema xmlns:xs=""http://www.w3.org/2001/XMLSchema"">"

    ''' <summary>
    ''' Writes the schema text to a temp file, sends console output to a StringWriter, runs Main on
    ''' that path and returns everything it printed.
    ''' </summary>
    Private Shared Function Run(ByVal xsd As String) As String
        Dim filename As String = Path.GetTempFileName()
        File.WriteAllText(filename, xsd)
        Dim output As New StringWriter()
        Console.SetOut(output)
        MySchemaClass.Main({filename})
        Return output.ToString()
    End Function

    <Fact>
    Public Sub ListsNamedTypes()
        Dim output As String = Run(Xs & "<xs:complexType name=""A""/><xs:complexType name=""B""/>" &
            "<xs:simpleType name=""C""><xs:restriction base=""xs:string""/></xs:simpleType></xs:schema>")
        ' The count includes simple type C (3), but only complex types are listed; the trailing ""
        ' comes from the final newline.
        Assert.Equal({"3 element(s) found.", "A -- System.Xml.Schema.XmlSchemaComplexType",
            "B -- System.Xml.Schema.XmlSchemaComplexType", ""}, output.Split(Environment.NewLine))
        output = Run(Xs & "<xs:simpleType name=""C""><xs:restriction base=""xs:string""/></xs:simpleType>" &
            "<xs:simpleType name=""D""><xs:restriction base=""xs:string""/></xs:simpleType></xs:schema>")
        ' With only simple types, the count is still printed, followed by the no-complex-types
        ' line.
        Assert.Equal({"2 element(s) found.", "No complex types found", ""}, output.Split(Environment.NewLine))
    End Sub

    <Theory>
    <InlineData("<xs:schema")>
    <InlineData(Xs & "<xs:element name=""e"" type=""Missing""/></xs:schema>")>
    Public Sub ReportsInvalidSchema(ByVal xsd As String)
        ' Covers both unclosed XML and a reference to an undeclared type; the expected text
        ' matches the program's output, including its casing.
        Assert.Equal("Invalid schema specIfied." & Environment.NewLine, Run(xsd))
    End Sub
End Class
