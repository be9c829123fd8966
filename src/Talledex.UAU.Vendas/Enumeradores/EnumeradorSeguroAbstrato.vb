Imports System.Text.RegularExpressions

Namespace Enumeradores

    ''' <summary>
    ''' Implementa um enumerado seguro, com características semelhantes aos enumeradores básicos do VB.NET,
    ''' mas com a capacidade de disponibilizar uma interface de consulta para um enumerador seguro em objetos COM-Interop
    ''' </summary>
    Public MustInherit Class EnumeradorSeguroAbstrato(Of T As IEnumeradorSeguro)
        Implements IEnumeradorSeguro

        Private _identificador As Object
        Private _descricao As String

        ''' <summary>
        ''' Descreve o valor resultante da transformação de um objeto em string
        ''' </summary>
        Public Overridable ReadOnly Property Descricao As String Implements IEnumeradorSeguro.Descricao
            Get
                Return _descricao
            End Get
        End Property

        ''' <summary>
        ''' Identificador geral do enumerador interno
        ''' </summary>
        Public Overridable ReadOnly Property Identificador As Object Implements IEnumeradorSeguro.Identificador
            Get
                Return _identificador
            End Get
        End Property

        ''' <summary>
        ''' Being private, this constructor forces derived classes to call a protected one. Every
        ''' instance therefore receives an identifier.
        ''' </summary>
        Private Sub New()

        End Sub

        ''' <summary>
        ''' Construtor que realiza a inicialização de um objeto EnumeradorSeguro
        ''' </summary>
        Protected Sub New(identificador As Object, descricao As String)
            _identificador = identificador
            _descricao = descricao
        End Sub

        ''' <summary>
        ''' Construtor que realiza a inicialização de um objeto EnumeradorSeguro
        ''' </summary>
        Protected Sub New(identificador As Object)
            _identificador = identificador
            ' The description defaults to the identifier's text, so identifier 3 gets description
            ' "3". A Nothing identifier throws here.
            _descricao = identificador.ToString()
        End Sub

        ''' <summary>
        ''' Informa se uma determinada string é composta de algarismos
        ''' </summary>
        Public Shared Function EhNumerico(valor As String) As Boolean
            ' Only ASCII digits pass. A sign, spaces, a decimal point and the empty string fail,
            ' and Regex.IsMatch throws on Nothing.
            Return Regex.IsMatch(valor, "^[0-9]+$")
        End Function

        ''' <summary>
        ''' Identificador inteiro, usado para a interoperação
        ''' </summary>
        Public ReadOnly Property Id As Integer
            Get
                Dim valor = Function(idx As String) As Integer
                                If IsNumeric(idx) Then
                                    Return Int32.Parse(idx)
                                Else
                                    Throw New Exception("O identificador não foi definido como numérico!")
                                End If
                            End Function

                ' The identifier is parsed from its text, so both 7 and "7" give 7. A non-numeric
                ' identifier throws.
                Return valor(Identificador.ToString())
            End Get
        End Property

        ''' <summary>
        ''' Obtém a descrição
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Descricao
        End Function

        ''' <summary>
        ''' Informa se um enumerador está ou não nulo
        ''' </summary>
        Public Shared Function EstahNulo(valor As T)
            Try
                ' A Nothing value makes ToString throw, which is reported as null. An item whose
                ' description is empty also counts as null.
                Return String.IsNullOrEmpty(valor.ToString())
            Catch ex As Exception
                Return True
            End Try
        End Function

        ''' <summary>
        ''' Determina se dois objetos são iguais, independentes de estarem ou não em memória
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            ' Only identifiers are compared. Two separate instances, even of different subclasses
            ' sharing T, are equal when their identifiers are equal.
            If (obj Is Nothing OrElse Not TypeOf obj Is EnumeradorSeguroAbstrato(Of T)) Then Return False

            Return _identificador.Equals(DirectCast(obj, EnumeradorSeguroAbstrato(Of T)).Identificador)
        End Function

        ''' <summary>
        ''' Testa se os identificadores de dois objetos são iguais
        ''' </summary>
        ''' <param name="obj1">Objeto à esquerda</param>
        ''' <param name="obj2">Objeto à direita</param>
        Public Shared Operator =(obj1 As EnumeradorSeguroAbstrato(Of T), obj2 As Object) As Boolean
            ' Returns False when obj2 is Nothing. Otherwise the comparison runs as
            ' obj2.Equals(obj1).
            If Not TypeOf obj2 Is EnumeradorSeguroAbstrato(Of T) Then Return False

            Return DirectCast(obj2, EnumeradorSeguroAbstrato(Of T)).Equals(obj1)
        End Operator

        ''' <summary>
        ''' Testa se os identificadores de dois objetos são diferentes
        ''' </summary>
        ''' <param name="obj1">Objeto à esquerda</param>
        ''' <param name="obj2">Objeto à direita</param>
        Public Shared Operator <>(obj1 As EnumeradorSeguroAbstrato(Of T), obj2 As Object) As Boolean
            Return Not obj1 = obj2
        End Operator

        ''' <summary>
        ''' Obtém o código de hash do objeto
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer
            ' Hashing the identifier keeps GetHashCode consistent with Equals.
            Return _identificador.GetHashCode
        End Function

        ''' <summary>
        ''' Obtém um item do enumerador
        ''' </summary>
        ''' <param name="valor">Valor a ser pesquisado</param>
        Public Shared Function ObtenhaItem(valor As Object) As T
            ' A String argument binds to the String overload below, which searches by description
            ' and then Id. Other values search by Identificador.
            Return ObtenhaItem(GetType(T), valor)
        End Function

        ''' <summary>
        ''' Obtém um item do enumerador
        ''' </summary>
        ''' <param name="valor">Valor a ser pesquisado</param>
        Public Shared Function ObtenhaItem(valor As String) As T
            Return ObtenhaItem(GetType(T), valor)
        End Function

        ''' <summary>
        ''' Obtém todos os itens de um determinado enumerador, selecionando-os a partir de propriedades que se igualem
        ''' ao próprio tipo do enumerado ou que sejam derivadas do mesmo
        ''' </summary>
        Public Shared Function ObtenhaTodos() As IList(Of T)
            Return ObtenhaTodos(GetType(T))
        End Function

        ''' <summary>
        ''' Obtém todos os itens de um determinado enumerador, selecionando-os a partir de propriedades que se igualem
        ''' ao próprio tipo do enumerado ou que sejam derivadas do mesmo
        ''' </summary>
        ''' <param name="tipo">Tipo do enumerador</param>
        Protected Shared Function ObtenhaTodos(tipo As Type) As IList(Of T)
            Dim lista As IList(Of T) = New List(Of T)

            ' Selected properties must have a type named like T or derived from T. Matching by
            ' Name also admits a same-named type from another namespace. GetProperties guarantees
            ' no order, so list order is not stable.
            For Each prop In tipo.GetProperties
                If prop.PropertyType.IsPublic AndAlso
                    (prop.PropertyType.Name.Equals(GetType(T).Name) OrElse prop.PropertyType.IsSubclassOf(GetType(T))) Then
                    Dim item As T = Nothing
                    ' The target passed is Nothing, so only Shared properties can be read.
                    item = prop.GetValue(item, Reflection.BindingFlags.Static Or Reflection.BindingFlags.GetProperty, Nothing, Nothing, Globalization.CultureInfo.CurrentCulture)
                    lista.Add(item)
                End If
            Next prop

            Return lista
        End Function

        ''' <summary>
        ''' Obtém um item de um determinado enumerador
        ''' </summary>
        ''' <param name="tipoEnumerador">Tipo do enumerador a ser pesquisado</param>
        ''' <param name="valor">Valor a ser buscado</param>
        Protected Shared Function ObtenhaItem(tipoEnumerador As Type, valor As Object) As T
            Return ObtenhaItem(tipoEnumerador, valor, "Identificador")
        End Function

        ''' <summary>
        ''' Obtém um item dentro de um enumerador seguro
        ''' </summary>
        ''' <param name="tipoEnumerador">Tipo da classe do enumerador</param>
        ''' <param name="valor">Valor a ser buscado</param>
        Protected Shared Function ObtenhaItem(tipoEnumerador As Type, valor As String) As T
            ' A description match wins. Id is searched only when no description matches, with the
            ' string converted to Integer first; items without a numeric identifier give Nothing.
            Dim item As Object = ObtenhaItem(tipoEnumerador, CObj(valor), "Descricao")
            Dim numero As Integer
            If item IsNot Nothing OrElse Not Integer.TryParse(valor, numero) Then Return item
            Try
                Return ObtenhaItem(tipoEnumerador, CObj(numero), "Id")
            Catch ex As Reflection.TargetInvocationException
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Obtém o item de um enumerador específico, baseado em uma determinada propriedade do mesmo e de um candidato
        ''' </summary>
        ''' <param name="tipoEnumerador">Tipo de enumerador a ser bsucado</param>
        ''' <param name="valor">Candidato a ser buscado</param>
        ''' <param name="propriedade">propriedade de busca, podendo ser Id, Identificador, Descrição, ou Nome</param>
        Protected Shared Function ObtenhaItem(tipoEnumerador As Type, valor As Object, propriedade As String) As T
            For Each item In ObtenhaTodos(tipoEnumerador)
                ' Equals is type-sensitive, so an Integer identifier 1 is not matched by a Long 1
                ' or the string "1". The first match is returned, and Nothing is returned when
                ' none matches. A property value of Nothing throws.
                If item.GetType.GetProperty(propriedade).GetValue(item, Nothing).Equals(valor) Then Return item
            Next item
            Return Nothing
        End Function

    End Class

End Namespace
