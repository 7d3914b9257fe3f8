''' <summary>
''' Checks the print relay data contracts by writing objects into an in-memory XML tree and reading
''' them back. Write serializes an object and returns the root element, Read deserializes from an
''' element, and Names lists the child element names in document order. Other tests cover change
''' notification, extension data for unknown elements, binary formatter copies and the SOAP message
''' built for the hello-world request.
''' </summary>
Public Class PrintRelayServiceTests
    Private Shared ReadOnly Ns As XNamespace = "http://tempuri.org/"

    ''' <summary>
    ''' The serializer is built from the runtime type of the value, so the contract of the concrete
    ''' type names the root element.
    ''' </summary>
    Private Shared Function Write(value As Object) As XElement
        Dim document As New XDocument()
        Using writer = document.CreateWriter()
            Dim serializer As New DataContractSerializer(value.GetType())
            serializer.WriteObject(writer, value)
        End Using
        Return document.Root
    End Function

    Private Shared Function Read(Of T)(xml As XElement) As T
        Return CType(New DataContractSerializer(GetType(T)).ReadObject(xml.CreateReader()), T)
    End Function

    Private Shared Function Names(xml As XElement) As String()
        Return xml.Elements().Select(Function(e) e.Name.LocalName).ToArray()
    End Function

    <Fact>
    Public Sub CheckoutIsWrittenInOrderWithoutNothingAndReadBack()
        Dim xml = Write(New PrintRelayCheckout With {.Description = "Front desk", .CheckoutId = "7"})
        Assert.Equal(Ns + "PrintRelayCheckout", xml.Name)
        ' Description comes before CheckoutId even though it sorts after it alphabetically, so the
        ' order is set explicitly and not by the serializer's alphabetical default.
        Assert.Equal({"Description", "CheckoutId"}, Names(xml))
        Dim back = Read(Of PrintRelayCheckout)(xml)
        Assert.Equal("Front desk", back.Description)
        Assert.Equal("7", back.CheckoutId)
        ' A Description of Nothing is left out entirely instead of being written as nil.
        Assert.Equal({"CheckoutId"}, Names(Write(New PrintRelayCheckout With {.CheckoutId = "7"})))
    End Sub

    <Fact>
    Public Sub PrintTypeIdIsWrittenWhenZeroAndRequiredOnRead()
        Assert.Equal("0", Write(New PrintRelayPrintType()).Element(Ns + "PrintTypeId").Value)
        ' When PrintTypeId is missing, deserialization fails, so the member is required even
        ' though zero is its default.
        Assert.Throws(Of SerializationException)(
            Sub() Read(Of PrintRelayPrintType)(<PrintRelayPrintType xmlns="http://tempuri.org/"><Description>Label</Description></PrintRelayPrintType>))
    End Sub

    <Fact>
    Public Sub SetUpPrintersComeBackUnchanged()
        ' The XML writer and reader must escape and unescape the ampersand, the angle brackets and
        ' the backslashes without changing them.
        Dim printers = "Front & Back;\\spool\Label <2>"
        Assert.Equal(printers, Read(Of SetUpObject)(Write(New SetUpObject With {.Printers = printers})).Printers)
    End Sub

    <Fact>
    Public Sub DocumentKeepsOrderAndSendsNothingCheckoutAsNil()
        Dim xml = Write(New PrintRelayDocument With {.DocumentTypeId = 2, .RelayPrintDocumentId = 9, .Url = "http://localhost/doc.pdf"})
        Assert.Equal({"DocumentTypeId", "CheckoutId", "RelayPrintDocumentId", "Url"}, Names(xml))
        ' The nullable CheckoutId keeps its place in the order as an element that carries the
        ' schema-instance nil attribute.
        Assert.Equal("true", xml.Element(Ns + "CheckoutId").Attribute(XName.Get("nil", "http://www.w3.org/2001/XMLSchema-instance")).Value)
        Dim back = Read(Of PrintRelayDocument)(xml)
        Assert.False(back.CheckoutId.HasValue)
        Assert.Equal(2, back.DocumentTypeId)
        Assert.Equal(9, back.RelayPrintDocumentId)
        Assert.Equal("http://localhost/doc.pdf", back.Url)
        ' CheckoutId may be nil but not absent.
        xml.Element(Ns + "CheckoutId").Remove()
        Assert.Throws(Of SerializationException)(Sub() Read(Of PrintRelayDocument)(xml))
    End Sub

    <Fact>
    Public Sub PropertyChangedIsRaisedOnlyForAChange()
        Dim checkout As New PrintRelayCheckout()
        Dim seen As New List(Of String)
        AddHandler checkout.PropertyChanged, Sub(sender, e) seen.Add(e.PropertyName & "=" & checkout.Description)
        Dim text = "Front"
        checkout.Description = text
        checkout.Description = text
        checkout.Description = New String(text.ToCharArray())
        ' Three assignments give two events, and each one sees Front, so the event fires after the
        ' new value is stored.
        Assert.Equal({"Description=Front", "Description=Front"}, seen)

        Dim document As New PrintRelayDocument()
        AddHandler document.PropertyChanged, Sub(sender, e) seen.Add(e.PropertyName)
        seen.Clear()
        ' Zero equals the default of a new document, so only the later change to 5 is recorded,
        ' and setting 5 again adds nothing.
        document.RelayPrintDocumentId = 0
        document.RelayPrintDocumentId = 5
        document.RelayPrintDocumentId = 5
        document.CheckoutId = 0
        Assert.Equal({"RelayPrintDocumentId", "CheckoutId"}, seen)
    End Sub

    <Fact>
    Public Sub UnknownMembersSurviveARoundTrip()
        ' Station is not a known member, so it is held as extension data and written back on the
        ' next serialization.
        Dim checkout = Read(Of PrintRelayCheckout)(<PrintRelayCheckout xmlns="http://tempuri.org/"><CheckoutId>7</CheckoutId><Station>North</Station></PrintRelayCheckout>)
        Assert.Equal("North", Write(checkout).Element(Ns + "Station").Value)
    End Sub

    <Fact>
    Public Sub BinaryFormatterKeepsMembersButNotExtensionData()
        Dim xml = Write(New PrintRelayDocument With {.DocumentTypeId = 2, .CheckoutId = 4, .RelayPrintDocumentId = 9, .Url = "http://localhost/doc.pdf"})
        xml.Add(New XElement(Ns + "Copies", 3))
        Dim document = Read(Of PrintRelayDocument)(xml)
        Assert.NotNull(document.ExtensionData)
        Dim stream As New MemoryStream()
        Dim formatter As New BinaryFormatter()
        formatter.Serialize(stream, document)
        stream.Position = 0
        Dim copy = CType(formatter.Deserialize(stream), PrintRelayDocument)
        Assert.Equal(2, copy.DocumentTypeId)
        Assert.Equal(4, copy.CheckoutId)
        Assert.Equal(9, copy.RelayPrintDocumentId)
        Assert.Equal("http://localhost/doc.pdf", copy.Url)
        ' The ordinary members survive the binary copy, but the extension data that holds Copies
        ' does not.
        Assert.Null(copy.ExtensionData)
    End Sub

    <Fact>
    Public Sub HelloWorldRequestBecomesAnUnwrappedSoapMessage()
        Dim converter = TypedMessageConverter.Create(GetType(HelloWorldRequest), "http://tempuri.org/HelloWorld")
        ' Buffering lets the same message be read twice: once for the body check and once for
        ' FromMessage.
        Dim buffer = converter.ToMessage(New HelloWorldRequest(New HelloWorldRequestBody())).CreateBufferedCopy(Integer.MaxValue)
        Dim body = buffer.CreateMessage().GetReaderAtBodyContents()
        ' The first body element is HelloWorld itself in the contract namespace, with no extra
        ' wrapper around it.
        Assert.Equal("HelloWorld", body.LocalName)
        Assert.Equal("http://tempuri.org/", body.NamespaceURI)
        Assert.NotNull(CType(converter.FromMessage(buffer.CreateMessage()), HelloWorldRequest).Body)
    End Sub
End Class
