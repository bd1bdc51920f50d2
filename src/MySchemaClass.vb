Imports System.Xml.Schema
Imports System.Xml

Class MySchemaClass
    <STAThread()>
    Public Shared Sub Main(ByVal args As String())
        Dim filename As String = args(0)
        ListComplexTypes(filename)
    End Sub 'Main

    Private Shared Sub ListComplexTypes(ByVal filename As String)
        Dim reader As XmlTextReader
        reader = New XmlTextReader(filename)
        Dim schema As XmlSchema
        ' parse the schema
        Try
            ' With no validation handler, Read and Compile throw on schema errors instead of
            ' reporting them, so every invalid schema ends up in the Catch below.
            schema = XmlSchema.Read(reader, Nothing)
            ' once all namespaces are resolved, compile the schema.
            schema.Compile(Nothing)
        Catch
            Console.WriteLine("Invalid schema specIfied.")
            Return
        End Try
        ' list the number of elements in the schema
        Console.WriteLine("{0} element(s) found.", schema.SchemaTypes.Count.ToString())
        ' gather the names of each complex type specified in the source schema
        Dim sItem As XmlSchemaObject
        Dim found As Boolean = False
        ' SchemaTypes holds only global named types and is filled by Compile, so this loop must
        ' stay after compilation.
        For Each sItem In schema.SchemaTypes.Values
            If TypeOf sItem Is XmlSchemaComplexType Then
                Console.WriteLine("{0} -- {1}", CType(sItem, XmlSchemaComplexType).Name, sItem.ToString())
                found = True
            End If
        Next sItem
        If Not found Then
            Console.WriteLine("No complex types found")
        End If
        ' close the XmlTextReader
        reader.Close()
    End Sub 'ListComplexTypes
End Class 'MySchemaClass
