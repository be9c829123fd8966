' Turns objects into XML text or streams and reads XML back into objects through XmlSerializer,
' with optional root-element overrides and namespace prefixes kept on the instance.
' NomeNameSpaceClasseAdd and NameSpaceSerializarAdd must be called before a Serializar or
' Deserializar call for their settings to apply. Each of those calls rebuilds the overrides
' through CarregarListaSubstituta and builds a fresh serializer for the runtime type of the object
' it is given. Registered roots and prefixes persist, so one instance carries its configuration
' into every later call. EsquemaDaClasse is shared and reads no instance state.
Imports System.Xml
Imports System.IO
Imports System.Xml.Serialization
Imports System.Text

Namespace Utilitarios.Web.XML
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class XMLSerializador
    Inherits XMLUtilitarios

    ''' <summary>
    ''' Pairs a registered object with the root element it should get; the object is kept to supply
    ''' its runtime type and to be matched by Equals.
    ''' </summary>
    Private Class DadosObjeto
        Public ClasseSerializavel As Object
        Public RootName As XmlRootAttribute
    End Class

    ''' <summary>
    ''' Registered root overrides; Nothing until the first NomeNameSpaceClasseAdd call.
    ''' </summary>
    Private ListaOversValue As List(Of DadosObjeto)
    ''' <summary>
    ''' Rebuilt by CarregarListaSubstituta before each serialization or deserialization; Nothing
    ''' means the serializer is built without overrides.
    ''' </summary>
    Private xOver As XmlAttributeOverrides
    Private xSerializer As XmlSerializer
    ''' <summary>
    ''' Prefix and namespace pairs handed to Serialize; when empty, the plain overload writes
    ''' XmlSerializer's default xsi and xsd declarations.
    ''' </summary>
    Private xNameSpace As XmlSerializerNamespaces

    Sub New()
        xNameSpace = New XmlSerializerNamespaces
    End Sub

    Protected Sub CarregarListaSubstituta(ByVal ClasseSerializavel As Object)
        Dim xRoot As XmlAttributes = Nothing
        xOver = Nothing
        ' Every registered entry goes into the set, whatever object is being handled; with no
        ' entries xOver stays Nothing, so callers use the type-only XmlSerializer constructor.
        If Not ListaOversValue Is Nothing AndAlso ListaOversValue.Count > 0 Then
            xOver = New XmlAttributeOverrides()
            For Each dados As DadosObjeto In ListaOversValue
                xRoot = New XmlAttributes()
                xRoot.XmlRoot = dados.RootName
                xOver.Add(dados.ClasseSerializavel.GetType(), xRoot)
            Next
        End If
    End Sub

    Public Sub NomeNameSpaceClasseAdd(ByVal ClasseSerializavel As Object, ByVal NomeNameSpace As String)

        Dim XRoot As XmlRootAttribute = Nothing
        Dim Index As Integer = -1
        If Me.ListaOversValue Is Nothing Then ListaOversValue = New List(Of DadosObjeto)

        ' Matching uses Equals on the registered object, so a second call with the same object
        ' updates its entry instead of adding another.
        For i As Integer = 0 To ListaOversValue.Count - 1
            If ListaOversValue(i).ClasseSerializavel.Equals(ClasseSerializavel) Then
                Index = i
                Exit For
            End If
        Next
        If Index > -1 Then
            XRoot = New XmlRootAttribute()
            ' The stored attribute is changed in place, so the next CarregarListaSubstituta picks
            ' up the new namespace.
            ListaOversValue(Index).RootName.ElementName = ClasseSerializavel.GetType.Name
            ListaOversValue(Index).RootName.Namespace = NomeNameSpace
        Else
            Dim dados As DadosObjeto = New DadosObjeto
            dados.ClasseSerializavel = ClasseSerializavel
            XRoot = New XmlRootAttribute()
            ' The root name is the runtime type name: an instance of class Pedido registered with
            ' namespace "ns1" serializes as <Pedido xmlns="ns1">.
            XRoot.ElementName = ClasseSerializavel.GetType.Name
            XRoot.Namespace = NomeNameSpace
            dados.RootName = XRoot
            Me.ListaOversValue.Add(dados)
        End If

    End Sub

    ''' <summary>
    ''' XmlSerializerNamespaces.Add takes the prefix first; an empty prefix makes the namespace the
    ''' default xmlns.
    ''' </summary>
    Public Sub NameSpaceSerializarAdd(ByVal NomeNameSpace As String, ByVal PrefixoNameSpace As String)
        Me.xNameSpace.Add(PrefixoNameSpace, NomeNameSpace)
    End Sub

    Public Sub NameSpaceSerializarAdd(ByVal ListaNameSpace As XmlSerializerNamespaces)
        ' Replaces the whole set by reference, dropping any pairs added earlier.
        Me.xNameSpace = ListaNameSpace
    End Sub

    Public Function Serializar(ByVal ClasseSerializavel As Object) As String

        Dim Retorno As String = ""

        Dim sReader As StreamReader = Nothing
        Dim stream = New MemoryStream()
        Try
            CarregarListaSubstituta(ClasseSerializavel)
            If xOver Is Nothing Then
                xSerializer = New XmlSerializer(ClasseSerializavel.GetType)
            Else
                xSerializer = New XmlSerializer(ClasseSerializavel.GetType, xOver)
            End If
            If Me.xNameSpace.Count > 0 Then
                xSerializer.Serialize(stream, ClasseSerializavel, Me.xNameSpace)
            Else
                xSerializer.Serialize(stream, ClasseSerializavel)
            End If
            ' Rewinds after writing; otherwise ReadToEnd would start at the end of the stream and
            ' return an empty string.
            stream.Seek(0, SeekOrigin.Begin)
            sReader = New StreamReader(stream)
            Retorno = sReader.ReadToEnd

        Catch ex As Exception
            Throw
        Finally
            ' Disposing the reader also closes the stream; disposing the stream again afterwards
            ' has no effect.
            If Not sReader Is Nothing Then sReader.Dispose()
            If Not stream Is Nothing Then stream.Dispose()
        End Try
        Return Retorno
    End Function

    ''' <summary>
    ''' OmitirEncoder True leaves out the &lt;?xml ...?&gt; declaration, and output is never
    ''' indented. The returned stream is open and positioned at its end, so a caller must seek to 0
    ''' before reading it.
    ''' </summary>
    Public Function Serializar(ByVal ClasseSerializavel As Object, ByVal EncodeArquivo As System.Text.Encoding, Optional ByVal OmitirEncoder As Boolean = False) As MemoryStream
        Dim xSetings = New XmlWriterSettings
        Dim stream As MemoryStream = New MemoryStream
        Try
            CarregarListaSubstituta(ClasseSerializavel)
            If xOver Is Nothing Then
                xSerializer = New XmlSerializer(ClasseSerializavel.GetType)
            Else
                xSerializer = New XmlSerializer(ClasseSerializavel.GetType, xOver)
            End If
            xSetings.OmitXmlDeclaration = OmitirEncoder
            xSetings.Indent = False
            xSetings.Encoding = EncodeArquivo
            ' The writers buffer text: Flush pushes it into the memory stream, and CloseOutput
            ' stays at its default False, so disposing the XmlWriter leaves the stream open.
            Using xWriter = XmlWriter.Create(New StreamWriter(stream), xSetings)
                If Me.xNameSpace.Count > 0 Then
                    xSerializer.Serialize(xWriter, ClasseSerializavel, Me.xNameSpace)
                Else
                    xSerializer.Serialize(xWriter, ClasseSerializavel)
                End If
                xWriter.Flush()
            End Using
            Return stream
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Realiza a desserialização de bytes em XML de um objeto
    ''' </summary>
    ''' <param name="XmlByte">bytes em XMl</param>
    ''' <param name="ClasseDeRetorno">Objeto que sera atribuído as informações serializadas</param>
    ''' <param name="ErroRetono">Exceção que se retornará caso ocorra na desserialização</param>
    Public Function Deserializar(ByVal XmlByte As Byte(), ByRef ClasseDeRetorno As Object, ByRef ErroRetono As Exception) As Boolean

        Dim sReader As MemoryStream = Nothing
        Dim bRetorno As Boolean = False
        Try
            ' ClasseDeRetorno is read only for its runtime type and must be an instance; on
            ' success it is replaced by the object read from the bytes.
            CarregarListaSubstituta(ClasseDeRetorno)
            If xOver Is Nothing Then
                xSerializer = New XmlSerializer(ClasseDeRetorno.GetType)
            Else
                xSerializer = New XmlSerializer(ClasseDeRetorno.GetType, xOver)
            End If
            ' Only failures while reading land in ErroRetono with a False result; malformed bytes,
            ' for example, give an InvalidOperationException there. Errors while building the
            ' serializer propagate, and ErroRetono is left untouched on success.
            Try
                sReader = New MemoryStream(XmlByte)
                ClasseDeRetorno = xSerializer.Deserialize(sReader)
                bRetorno = True
            Catch Ex As Exception
                ErroRetono = Ex
            End Try
        Catch ex As Exception
            Throw
        End Try
        Return bRetorno
    End Function

    ''' <summary>
    ''' Realiza a desserialização de textos em XML de um objeto
    ''' </summary>
    ''' <param name="XmlString">Texto em XMl</param>
    ''' <param name="ClasseDeRetorno">Objeto que sera atribuído as informações serializadas</param>
    ''' <param name="ErroRetono">Exceção que se retornará caso ocorra na desserialização</param>
    Public Function Deserializar(ByVal XmlString As String, ByRef ClasseDeRetorno As Object, ByRef ErroRetono As Exception) As Boolean

        Dim sReader As StringReader = Nothing
        Dim bRetorno As Boolean = False
        Try
            ' Trimming removes leading whitespace, which would otherwise stand before the XML
            ' declaration and make the text unreadable.
            XmlString = XmlString.Trim
            CarregarListaSubstituta(ClasseDeRetorno)
            If xOver Is Nothing Then
                xSerializer = New XmlSerializer(ClasseDeRetorno.GetType)
            Else
                xSerializer = New XmlSerializer(ClasseDeRetorno.GetType, xOver)
            End If
            Try
                ' Through the base-class helper, the trimmed text is re-encoded as UTF-8 bytes
                ' before it is read.
                ClasseDeRetorno = xSerializer.Deserialize(ConverterStringParaMemoryStream(XmlString, "UTF8"))
                bRetorno = True
            Catch Ex As Exception
                ErroRetono = Ex
            Finally
                If Not sReader Is Nothing Then sReader.Dispose()
            End Try
        Catch ex As Exception
            Throw
        End Try
        Return bRetorno
    End Function

    ''' <summary>
    ''' The exception of the last desserialização that failed through Deserializar(XmlString,
    ''' ClasseDeRetorno); Nothing after one that succeeded.
    ''' </summary>
    Public ReadOnly Property FalhaDeserializar As Exception

    ''' <summary>
    ''' Realiza a desserialização de textos em XML de um objeto; a exceção de uma falha fica em
    ''' FalhaDeserializar.
    ''' </summary>
    Public Function Deserializar(ByVal XmlString As String, ByRef ClasseDeRetorno As Object) As Boolean
        Dim erro As Exception = Nothing
        ' Exceptions from building the serializer propagate out of this call and skip the
        ' assignment, leaving FalhaDeserializar as it was.
        Dim bRetorno As Boolean = Deserializar(XmlString, ClasseDeRetorno, erro)
        _FalhaDeserializar = erro
        Return bRetorno
    End Function

    ''' <summary>
    ''' The XML schema of a class as XmlSerializer maps it, with no declaration (callers read the
    ''' text back as UTF-8 bytes): a document passes it when XmlSerializer can read it into the class.
    ''' </summary>
    Public Shared Function EsquemaDaClasse(tipo As Type) As String
        Dim esquemas As New XmlSchemas
        Dim exportador As New XmlSchemaExporter(esquemas)
        ' Uses a plain reflection importer, so root overrides registered on an instance do not
        ' affect the schema.
        exportador.ExportTypeMapping(New XmlReflectionImporter().ImportTypeMapping(tipo))

        Using texto As New StringWriter
            Using escritor As XmlWriter = XmlWriter.Create(texto, New XmlWriterSettings With {.OmitXmlDeclaration = True})
                ' Only the first schema of the set is written; any further schemas produced for
                ' other namespaces are dropped.
                esquemas(0).Write(escritor)
            End Using
            Return texto.ToString
        End Using
    End Function

    Public Function SerializarUTF8(ByVal ClasseSerializavel As Object) As String

        Dim Retorno As String = ""
        Try
            CarregarListaSubstituta(ClasseSerializavel)
            If xOver Is Nothing Then
                xSerializer = New XmlSerializer(ClasseSerializavel.GetType)
            Else
                xSerializer = New XmlSerializer(ClasseSerializavel.GetType, xOver)
            End If

            Dim stringXml As String = String.Empty

            If Me.xNameSpace.Count > 0 Then
                ' Utf8StringWriter makes the declaration say utf-8 instead of the utf-16 a plain
                ' StringWriter reports, though the result is still a .NET string.
                Using utf8Writer As New Utf8StringWriter()
                    xSerializer.Serialize(utf8Writer, ClasseSerializavel, Me.xNameSpace)
                    stringXml = utf8Writer.ToString()
                End Using
            Else
                Using utf8Writer As New Utf8StringWriter()
                    xSerializer.Serialize(utf8Writer, ClasseSerializavel)
                    stringXml = utf8Writer.ToString()
                End Using
            End If

            Retorno = stringXml
        Catch ex As Exception
            Throw
        End Try
        Return Retorno
    End Function

    ''' <summary>
    ''' Changes only the reported Encoding, which XmlSerializer copies into the declaration.
    ''' </summary>
    Public Class Utf8StringWriter
        Inherits StringWriter

        Public Overrides ReadOnly Property Encoding As Encoding
            Get
                Return System.Text.Encoding.UTF8
            End Get
        End Property
    End Class

End Class
End Namespace
