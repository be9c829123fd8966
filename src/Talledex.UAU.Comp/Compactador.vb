' Compresses strings, byte arrays and DataContract-serializable objects into byte arrays through
' C1Zip streams over a MemoryStream, and reverses the string and object cases with the matching
' reader. Each call builds its own streams, so no state is shared between calls. Objects are
' serialized straight into the compressed stream, and the String variants add Base64 on top, so
' CompactarObjectString and DesCompactarObjectString round-trip the same T.
Imports System.Runtime.Serialization
Imports System.IO

Public Class Compactador
    Implements IDisposable

#Region " IDisposable Support "
    Private disposedValue As Boolean   ' To detect redundant calls

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' No resources are held, so disposal only records that it happened, and repeat calls just
        ' set the flag again.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    Public Function CompactarConteudoString(ByVal conteudo As String, Optional encoder As System.Text.Encoding = Nothing) As Byte()
        ' When no encoding is passed, Encoding.Default is used; DescompactarConteudoString always
        ' decodes with Encoding.Default, so the pair round-trips only when both sides use it.
        If IsNothing(encoder) Then
            encoder = System.Text.Encoding.Default
        End If
        Dim bufferSaida As Byte()
        Dim memoryBuffer As New MemoryStream()
        'alocando espaço na memoria para a conversão download do arquivo
        Dim write As New C1.C1Zip.C1ZStreamWriter(memoryBuffer)
        'inicializando o sistema de compactação
        Dim writer As New StreamWriter(write, encoder)
        ' sistema de codificação
        writer.Write(conteudo)
        ' Closing the StreamWriter also closes the zip writer and the MemoryStream under it, which
        ' completes the compressed data; MemoryStream.ToArray still returns the bytes after the
        ' stream is closed.
        writer.Close()
        bufferSaida = memoryBuffer.ToArray
        Return bufferSaida
    End Function
    Public Function DescompactarConteudoString(ByVal buffer As Byte()) As String
        Dim entrada As New System.IO.MemoryStream(buffer)
        Dim read As New C1.C1Zip.C1ZStreamReader(entrada)
        'carregando documento para descopmactação
        Dim write As New StreamReader(read, System.Text.Encoding.Default)
        'alocando espaço na memoria para a conversão download do arquivo
        Return write.ReadToEnd
        'descompactando o arquivo
    End Function
    Public Function CompactarConteudo(listaConteudoArquivos As List(Of Byte())) As Byte()
        Dim bufferSaida As Byte()
        Dim memoryBuffer As New MemoryStream()
        'alocando espaço na memoria para a conversão download do arquivo
        Dim write As New C1.C1Zip.C1ZStreamWriter(memoryBuffer)
        'inicializando o sistema de compactação
        For Each conteudo In listaConteudoArquivos
            write.Write(conteudo, 0, conteudo.Length)
        Next
        ' This writer never gets any text; closing it closes the zip writer, which finishes the
        ' compressed output before ToArray.
        Dim SWB As New System.IO.StreamWriter(write, System.Text.Encoding.Default)
        'sistema de codificação
        SWB.Close()
        bufferSaida = memoryBuffer.ToArray
        Return bufferSaida
    End Function

    Public Function CompactarObjectString(Of T)(ByVal value As T) As String
        Try
            Return Convert.ToBase64String(CompactarObject(Of T)(value))
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function DesCompactarObjectString(Of T)(ByVal value As String) As T
        Try
            Return DesCompactarObject(Of T)(DesCompactarObjectStringBuffer(value))
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function DesCompactarObjectStringBuffer(ByVal value As String) As Byte()
        Try
            Return Convert.FromBase64String(value)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function CompactarObject(Of T)(ByVal value As T) As Byte()
        Dim memoryBuffer As New MemoryStream()
        Try
            Dim zipMemoryBuffer As New C1.C1Zip.C1ZStreamWriter(memoryBuffer)
            Dim contrato As New ContratoZip(Of T) With {.Item = value}
            ' The serializer is built for the runtime type of value, so a subtype is written under
            ' its own contract; only Item is written, never the ContratoZip wrapper, and a Nothing
            ' reference makes GetType throw.
            Dim objSer = New DataContractSerializer(contrato.Item.GetType)
            objSer.WriteObject(zipMemoryBuffer, contrato.Item)
            zipMemoryBuffer.Close()
            Return memoryBuffer.ToArray
        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(memoryBuffer) Then memoryBuffer.Close()
        End Try
    End Function

    Public Function DesCompactarObject(Of T)(ByVal value As Byte()) As T
        Dim memoryBuffer As MemoryStream = Nothing
        Try
            memoryBuffer = New MemoryStream(value)
            Dim zipMemoryBuffer As New C1.C1Zip.C1ZStreamReader(memoryBuffer)
            Dim contrato As New ContratoZip(Of T)
            ' Here the type comes from the fresh instance made by the Item initializer, so the
            ' bytes must hold T's own contract and T must be creatable by
            ' Activator.CreateInstance.
            Dim objSer = New DataContractSerializer(contrato.Item.GetType)
            contrato.Item = CType(objSer.ReadObject(zipMemoryBuffer), T)
            Return contrato.Item
        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(memoryBuffer) Then memoryBuffer.Close()
        End Try
    End Function

    <DataContract(Name:="ContratoZip")> Protected Class ContratoZip(Of T)
        ''' <summary>
        ''' The initializer runs on every construction, so Item already holds a new instance of T
        ''' and GetType works before any value is assigned.
        ''' </summary>
        <DataMember()> Property Item As T = Activator.CreateInstance(GetType(T))
    End Class
End Class
