Imports System.Reflection
Imports System.Runtime.CompilerServices
<ComClass()> _
Public Class RetornaValueItem
    Implements IDisposable

    ''' <summary>
    ''' First looks for an enum matching nome and returns its code/description pairs. Otherwise it
    ''' reads nome as "Class.Method", creates the class, calls the method without arguments and
    ''' converts the result to ListObjectVb6, so the method must return one.
    ''' </summary>
    Public Function GetValoresItem(nome As String) As ListObjectVb6
        ' Tenta encontrar um tipo Enum cujo nome corresponda ao parâmetro 'nome'
        Dim tipoEnum As List(Of Type) = Assembly.GetExecutingAssembly().GetTypes().
        Where(Function(x) x.IsEnum AndAlso CompararNomeObjeto(x.FullName.Replace("+", "."), nome)).ToList()

        ' Se mais de um tipo Enum corresponder, lança uma exceção de ambiguidade
        If tipoEnum.Count > 1 Then
            Throw New System.Reflection.AmbiguousMatchException($"{"Foi encontrado mais de um objeto com o nome do enumerador ou método informado: "}{nome}")
        End If

        ' Se encontrou pelo menos um tipo Enum, retorna uma lista de valores
        If tipoEnum.Count = 1 Then
            ' Only descriptions are returned, keyed by the enum's integer value.
            Dim enums = [Enum].GetValues(tipoEnum(0))
            Dim listaTemporaria As New ListObjectVb6()

            For Each valoresItem In enums
                ' Values without a description are left out, so the list can be shorter than the
                ' enum.
                Dim des = MetodosGerais.GetEnumDescription(valoresItem, False)
                If String.IsNullOrEmpty(des) = False Then listaTemporaria.AddValorComChave(Convert.ToInt32(valoresItem), des)
            Next

            Return listaTemporaria
        End If

        '----------consulta por meio das assinaturas das class'
        Dim objetos As List(Of Type) = Assembly.GetExecutingAssembly().GetTypes().Where(Function(x) x.IsClass AndAlso x.Name = nome.Split(".").FirstOrDefault()).ToList()

        ' Se não encontrou nenhum objeto de classe com o nome informado, lança uma exceção de argumento nulo
        If (objetos.Count = 0) Then
            ' The class is matched on the text before the first "." by exact, case-sensitive
            ' simple name; the namespace is ignored.
            Throw New ArgumentNullException($"{"Não foi encontrado nenhum objeto do tipo enumerador ou método com o nome informado: "}{nome}")
        End If

        ' Se mais de um objeto de classe corresponder, lança uma exceção de ambiguidade
        If (objetos.Count > 1) Then
            Throw New System.Reflection.AmbiguousMatchException($"{"Foi encontrado mais de um objeto com o nome do enumerador ou método informado: "}{nome}")
        End If

        ' Se encontrou exatamente um objeto de classe, tenta executar o método correspondente ao último elemento após o '.'
        Dim classOBJ = objetos(0).GetConstructor(Type.EmptyTypes).Invoke(Nothing)
        ' The text after the last "." names the method, so "Tabela.Listar" calls Listar on Tabela.
        ' Without a dot, the class and method names are both nome.
        Return objetos(0).GetMethod(nome.Split(".").LastOrDefault).Invoke(classOBJ, Nothing)
    End Function

    ''' <summary>
    ''' Compares segments from the end, ignoring case, until the shorter name runs out. For example,
    ''' "A.B.Cor" matches "b.cor" and "Cor" but not "X.Cor". Nested types arrive with "+" already
    ''' replaced by ".".
    ''' </summary>
    Private Function CompararNomeObjeto(nomeObjetoAssembly As String, nomeChamada As String) As Boolean
        If String.IsNullOrEmpty(nomeObjetoAssembly) OrElse String.IsNullOrEmpty(nomeChamada) Then Return False

        Dim vetorNomeObjetoAssembly = nomeObjetoAssembly.Split(".")
        Dim vetorNomeChamada = nomeChamada.Split(".")

        Dim indexNomeObjetoAssembly = vetorNomeObjetoAssembly.Length - 1
        Dim indexNomeChamada = vetorNomeChamada.Length - 1

        Dim comparadores As Boolean = True

        Do Until (Not comparadores)
            If vetorNomeObjetoAssembly(indexNomeObjetoAssembly).ToLower() = vetorNomeChamada(indexNomeChamada).ToLower() Then
                comparadores = True
            Else
                comparadores = False
            End If

            indexNomeObjetoAssembly -= 1
            indexNomeChamada -= 1

            If indexNomeObjetoAssembly < 0 OrElse indexNomeChamada < 0 Then Exit Do
        Loop

        Return comparadores
    End Function

    ''' <summary>
    ''' Returns an empty string when the lookup yields nothing or the value has no description.
    ''' concatenarCodigo gives "8 - " followed by the description.
    ''' </summary>
    Public Function GetEnumDescriptionCOM(classeEnum As String, valor As Integer, Optional concatenarCodigo As Boolean = False) As String
        Dim listaDeValores = GetValoresItem(classeEnum)

        If IsNothing(listaDeValores) Then Return String.Empty
        If (listaDeValores.Quantidade = 0) Then Return String.Empty

        Dim valorCorrespondente As String = CStr(listaDeValores.RetornaValorPorChave(valor))
        If String.IsNullOrEmpty(valorCorrespondente) Then Return String.Empty
        Return If(concatenarCodigo, $"{valor} - {valorCorrespondente}", valorCorrespondente)
    End Function

#Region "IDisposable Support"
    ''' <summary>
    ''' Nothing is held, so Dispose only sets this flag.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            Me.disposedValue = True
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
