' Declares data-only types with no methods, so there is no call order or shared state: a unit
' record nested inside Espelho and three request shapes whose properties are simply set and read.
' In the unit record, Nullable(Of ...) properties can hold Nothing apart from zero, while
' value-typed properties without Nullable fall back to their type's default when unset.
Imports System

Namespace UAUApi.Models.Espelho

    ''' <summary>
    ''' Espelho has no members of its own, so the nested type is reached as
    ''' Espelho.UnidadePersonalizada.
    ''' </summary>
    Public Class Espelho
        Public Class UnidadePersonalizada

            ''' <summary>
            ''' Short limits this key to -32768..32767. ConsultarUnidadePorChaveEObraRequest.empresa
            ''' is also Short, while ConsultarProdutosComPersonalizacaoRequest.empresa is Integer.
            ''' </summary>
            Public Property empresaPersonalizacao As Short

            Public Property produtoPersonalizacao As Integer

            Public Property numeroPersonalizacao As Integer

            Public Property obraPersonalizacao As String

            ''' <summary>
            ''' Nothing means no value was set, which stays distinct from 0.0; the same holds for
            ''' the other Nullable(Of Double) properties below.
            ''' </summary>
            Public Property quantidadePersonalizacao As Nullable(Of Double)

            ''' <summary>
            ''' Byte accepts only 0..255 and, not being Nullable, reads as 0 when never assigned.
            ''' </summary>
            Public Property Vendido As Byte

            Public Property codigoPersonalizacao As String

            Public Property porcentagemPersonalizacao As Nullable(Of Double)

            ''' <summary>
            ''' Holds the first of 45 free-text slots numbered 1 through 45, all String and all
            ''' Nothing until assigned.
            ''' </summary>
            Public Property campoPersonalizado1 As String

            Public Property campoPersonalizado2 As String

            Public Property campoPersonalizado3 As String

            Public Property campoPersonalizado4 As String

            Public Property campoPersonalizado5 As String

            Public Property campoPersonalizado6 As String

            Public Property campoPersonalizado7 As String

            Public Property campoPersonalizado8 As String

            Public Property campoPersonalizado9 As String

            Public Property campoPersonalizado10 As String

            Public Property campoPersonalizado11 As String

            Public Property campoPersonalizado12 As String

            Public Property campoPersonalizado13 As String

            Public Property campoPersonalizado14 As String

            Public Property campoPersonalizado15 As String

            Public Property campoPersonalizado16 As String

            Public Property campoPersonalizado17 As String

            Public Property campoPersonalizado18 As String

            Public Property campoPersonalizado19 As String

            Public Property campoPersonalizado20 As String

            Public Property campoPersonalizado21 As String

            Public Property campoPersonalizado22 As String

            Public Property campoPersonalizado23 As String

            Public Property campoPersonalizado24 As String

            Public Property campoPersonalizado25 As String

            Public Property campoPersonalizado26 As String

            Public Property campoPersonalizado27 As String

            Public Property campoPersonalizado28 As String

            Public Property campoPersonalizado29 As String

            Public Property campoPersonalizado30 As String

            Public Property campoPersonalizado31 As String

            Public Property campoPersonalizado32 As String

            Public Property campoPersonalizado33 As String

            Public Property campoPersonalizado34 As String

            Public Property campoPersonalizado35 As String

            Public Property campoPersonalizado36 As String

            Public Property campoPersonalizado37 As String

            Public Property campoPersonalizado38 As String

            Public Property campoPersonalizado39 As String

            Public Property campoPersonalizado40 As String

            Public Property campoPersonalizado41 As String

            Public Property campoPersonalizado42 As String

            Public Property campoPersonalizado43 As String

            Public Property campoPersonalizado44 As String

            Public Property campoPersonalizado45 As String

            ''' <summary>
            ''' Unlike Vendido, this Byte is Nullable, so an unset value stays Nothing instead of
            ''' becoming 0.
            ''' </summary>
            Public Property Anexos As Nullable(Of Byte)

            Public Property Identificador As String

            Public Property usuarioCadastrou As String

            ''' <summary>
            ''' A plain Date, so an unset value reads as 1/1/0001 rather than Nothing, unlike
            ''' dataEntregaChaves.
            ''' </summary>
            Public Property dataCadastro As Date

            Public Property valorPreco As Nullable(Of Double)

            Public Property fracaoIdeal As Nullable(Of Double)

            Public Property numeroObjeto As Nullable(Of Integer)

            ''' <summary>
            ''' Nullable(Of Integer) here and in objetoEspelhoLeft, so either value can be absent
            ''' independently of the other.
            ''' </summary>
            Public Property objetoEspelhoTop As Nullable(Of Integer)

            Public Property objetoEspelhoLeft As Nullable(Of Integer)

            Public Property porcentagemComissao As Nullable(Of Double)

            Public Property codigoTipoProduto As String

            Public Property numeroCategoriaStatus As Nullable(Of Integer)

            Public Property dataEntregaChaves As Nullable(Of Date)

        End Class
    End Class
    Public Class BuscaDadosEspelhoRequest
        ''' <summary>
        ''' Properties declared without an access modifier are Public in Visual Basic, so all four
        ''' strings are readable and writable.
        ''' </summary>
        Property campos_person As String
        Property ordena_person As String
        Property where_campos As String
        Property status_per As String
    End Class

    ''' <summary>
    ''' Combines a Short empresa, an Integer produto and a String obra; all three are required
    ''' types, with obra left Nothing by default.
    ''' </summary>
    Public Class ConsultarUnidadePorChaveEObraRequest
        Property empresa As Short
        Property produto As Integer
        Property obra As String
    End Class

    ''' <summary>
    ''' Here empresa is Integer, wider than the Short used in the unit record and the other request.
    ''' </summary>
    Public Class ConsultarProdutosComPersonalizacaoRequest
        Property empresa As Integer
        Property obra As String
    End Class

End Namespace
