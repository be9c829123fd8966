' Converts objects to and from JSON text. Serializar and both Deserializar overloads use
' DataContractJsonSerializer for TType, so they follow its data contract rules. SerializarPadrao
' uses Json.NET on any object, regardless of TType.
Imports System.IO
Imports System.Runtime.Serialization.Json
Imports System.Text
Imports Newtonsoft.Json

Namespace Utilitarios.Web.JSON
    ''' <summary>
    ''' TType must be a reference type because Deserializar returns through TryCast. The private
    ''' constructor leaves only the shared members usable.
    ''' </summary>
    Public NotInheritable Class JSONSerializador(Of TType As Class)
        Private Sub New()
        End Sub

        Public Shared Function Serializar(Objeto As TType) As String
            Try
                Dim s As New DataContractJsonSerializer(GetType(TType))
                Using ms As New MemoryStream
                    s.WriteObject(ms, Objeto)
                    ' The serializer writes UTF-8. Text from here must be read back as UTF-8.
                    Return System.Text.Encoding.UTF8.GetString(ms.ToArray())
                End Using
            Catch
                ' Each catch rethrows the original exception, so callers see the serializer's own
                ' error and stack.
                Throw
            End Try
        End Function

        Public Shared Function SerializarPadrao(objeto As Object, Optional indentar As Boolean = False) As String
            Try
                ' indentar selects Formatting.Indented; otherwise the output is a single line.
                Return JsonConvert.SerializeObject(objeto, If(indentar, Formatting.Indented, Formatting.None))
            Catch
                Throw
            End Try
        End Function

        Public Shared Function Deserializar(StringJSON As String) As TType
            Try
                Using stream As MemoryStream = New MemoryStream(System.Text.Encoding.UTF8.GetBytes(StringJSON))
                    Dim serializer = New DataContractJsonSerializer(GetType(TType))
                    ' TryCast gives Nothing instead of throwing when the object read is not a
                    ' TType.
                    Return TryCast(serializer.ReadObject(stream), TType)
                End Using
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Use this overload when the text must be read with an encoding other than UTF-8.
        ''' </summary>
        Public Shared Function Deserializar(stringJson As String, encoder As Encoding) As TType
            Try
                Using stream As MemoryStream = New MemoryStream(encoder.GetBytes(stringJson))
                    Dim serializer = New DataContractJsonSerializer(GetType(TType))
                    Return TryCast(serializer.ReadObject(stream), TType)
                End Using

            Catch
                Throw
            End Try
        End Function

    End Class

End Namespace
