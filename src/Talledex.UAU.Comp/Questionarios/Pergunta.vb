' Extends the form-question record from Repositorio with that question's answers and a stored
' answer count, exposed to COM as a dual class interface. Callers fill the answer list, which
' starts as Nothing. Both functions read that list: one converts it to an array, the other totals
' answer weights for a question number.
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Imports System.Web

Namespace Questionarios

    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Class Pergunta
        Inherits Repositorio.PergFormularioInfo

        Private qtdeRespostasValue As Integer

        Private respostasValue As List(Of Resposta)

        ''' <summary>
        ''' Stored separately from Respostas_PergForm; nothing here keeps it equal to the list's
        ''' Count.
        ''' </summary>
        Public Property QtdeRespostas_PergForm() As Integer
            Get
                Return qtdeRespostasValue
            End Get
            Set(value As Integer)
                qtdeRespostasValue = value
            End Set
        End Property

        Public Property Respostas_PergForm() As List(Of Resposta)
            Get
                Return respostasValue
            End Get
            Set(value As List(Of Resposta))
                respostasValue = value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' VB runs the base parameterless constructor implicitly first. Respostas_PergForm stays
        ''' Nothing after this.
        ''' </summary>
        Public Sub New(ByVal numero As Int16, ByVal descricao As String, ByVal tipoObjeto As Byte, ByVal numeroColunas As Byte, ByVal qtdeRespostas As Integer)
            MyBase.Num_PergForm = numero
            MyBase.Descr_PergForm = descricao
            MyBase.TipoObjeto_PergForm = tipoObjeto
            MyBase.NumColunas_PergForm = numeroColunas
            Me.QtdeRespostas_PergForm = qtdeRespostas
        End Sub

        ''' <summary>
        ''' Returns Nothing rather than an empty array when no list was assigned.
        ''' </summary>
        Public Function ObterArrayResposta() As Resposta()
            Try
                Dim lista() As Resposta = Nothing

                If Me.Respostas_PergForm IsNot Nothing Then
                    lista = Me.Respostas_PergForm.ToArray
                End If

                Return lista
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Filters by the argument, not by this question's own number. Example: weights 1.5 and 2
        ''' for question 3 plus 5 for question 4, called with 3, give 3.5. No match gives 0.
        ''' </summary>
        Public Function SomarPesoRespostaPorPergunta(numeroPergunta As Integer) As Double
            Try
                Dim pesoTotal As Double = 0

                If Me.Respostas_PergForm IsNot Nothing Then
                    pesoTotal = (From list In Me.Respostas_PergForm
                                 Where list.NumPergForm_Resp = numeroPergunta
                                 Select list).Sum(Function(x) x.Peso_Resp)
                End If

                Return pesoTotal
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class
End Namespace
