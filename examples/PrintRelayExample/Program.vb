''' <summary>
''' Writes a sample print document as indented XML with the data contract serializer and prints it.
''' It then reads the document back from that same text and prints the recovered values. Last, it
''' prints the SOAP message built for an empty hello-world request under the given action.
''' </summary>
Module Program
    Sub Main()
        Dim document As New PrintRelayDocument With {.DocumentTypeId = 2, .CheckoutId = 4, .RelayPrintDocumentId = 9, .Url = "http://localhost/receipt.pdf"}
        Dim serializer As New DataContractSerializer(GetType(PrintRelayDocument))
        Dim text As New StringWriter()
        Using writer = XmlWriter.Create(text, New XmlWriterSettings With {.Indent = True})
            serializer.WriteObject(writer, document)
        End Using
        Console.WriteLine(text)

        ' This reads from a new reader over the printed text, so the next line shows the
        ' round-tripped values and not the original object.
        Dim back = CType(serializer.ReadObject(XmlReader.Create(New StringReader(text.ToString()))), PrintRelayDocument)
        Console.WriteLine($"DocumentTypeId={back.DocumentTypeId} CheckoutId={back.CheckoutId} RelayPrintDocumentId={back.RelayPrintDocumentId} Url={back.Url}")

        Dim converter = TypedMessageConverter.Create(GetType(HelloWorldRequest), "http://tempuri.org/HelloWorld")
        Console.WriteLine(converter.ToMessage(New HelloWorldRequest(New HelloWorldRequestBody())))
    End Sub
End Module
