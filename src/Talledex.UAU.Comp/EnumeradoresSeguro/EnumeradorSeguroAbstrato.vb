' Base for typed enumerators whose items are properties of a derived type, each holding an
' identifier object and a description, with equality and hashing on the identifier alone. The
' shared lookups collect every item by reflection through ObtenhaTodos and then match by
' identifier, or, for String input, by description first and identifier text second. Every lookup
' rebuilds the list, and the first match in property order wins.
Imports System.Text.RegularExpressions

Namespace EnumeradoresSeguro
Public MustInherit Class EnumeradorSeguroAbstrato(Of T As {IEnumeradorSeguro})
    Implements IEnumeradorSeguro

    Private _identificador As Object
    Private _descricao As String

    Public Overridable ReadOnly Property Identificador() As Object Implements IEnumeradorSeguro.Identificador
        Get
            Return _identificador
        End Get
    End Property

    Public Overridable ReadOnly Property Descricao() As String Implements IEnumeradorSeguro.Descricao
        Get
            Return _descricao
        End Get
    End Property

    ''' <summary>
    ''' Being private, this forces derived classes to call one of the protected constructors
    ''' explicitly.
    ''' </summary>
    Private Sub New()
    End Sub

    Protected Sub New(ByVal identificador As Object, ByVal descricao As String)
        _identificador = identificador
        _descricao = descricao
    End Sub

    ''' <summary>
    ''' A Nothing identifier throws NullReferenceException here.
    ''' </summary>
    Protected Sub New(ByVal identificador As Object)
        _identificador = identificador
        _descricao = identificador.ToString()
    End Sub

    ''' <summary>
    ''' Accepts only ASCII digits: "123" matches, while "-1", "1.5" and "" do not.
    ''' </summary>
    Public Shared Function EhNumerico(ByVal valor As String) As Boolean
        Return Regex.IsMatch(valor, "^[0-9]+$")
    End Function

    Public ReadOnly Property Id() As Integer
        Get
            Dim converteIdentificador As Func(Of String, Integer) =
                Function(idx As String)
                    Dim numero As Integer

                    ' IsNumeric is looser than EhNumerico: "1.5" passes it and Integer.Parse then
                    ' throws FormatException, and "9999999999" passes and overflows.
                    If (IsNumeric(idx)) Then
                        numero = Integer.Parse(idx)
                    Else
                        Throw New Exception("O identificador não foi definido como numérico!")
                    End If

                    Return numero
                End Function

            Return converteIdentificador(Identificador.ToString())
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Descricao
    End Function

    ''' <summary>
    ''' Returns a boxed Boolean, also True when valor is Nothing or ToString throws, since any
    ''' exception is caught.
    ''' </summary>
    Public Shared Function EstahNulo(ByVal valor As T) As Object
        Try
            Return String.IsNullOrEmpty(valor.ToString())
        Catch ex As Exception
            Return True
        End Try
    End Function

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        ' Identifiers compare with Object.Equals, so an Integer 1 and a Long 1 differ, and items
        ' of another EnumeradorSeguroAbstrato(Of U) never match.
        If (obj Is Nothing OrElse Not (TypeOf obj Is EnumeradorSeguroAbstrato(Of T))) Then
            Return False
        Else
            Return _identificador.Equals(DirectCast(obj, EnumeradorSeguroAbstrato(Of T)).Identificador)
        End If
    End Function

    ''' <summary>
    ''' Calls obj2.Equals(obj1), so a Nothing obj1 gives False without throwing, Nothing = Nothing
    ''' is False, and an item never equals a bare value like the Integer 1.
    ''' </summary>
    Public Shared Operator =(ByVal obj1 As EnumeradorSeguroAbstrato(Of T), ByVal obj2 As Object) As Boolean
        If (TypeOf obj2 Is EnumeradorSeguroAbstrato(Of T)) Then
            Return DirectCast(obj2, EnumeradorSeguroAbstrato(Of T)).Equals(obj1)
        End If

        Return False
    End Operator

    Public Shared Operator <>(ByVal obj1 As EnumeradorSeguroAbstrato(Of T), ByVal obj2 As Object) As Boolean
        Return Not (obj1 = obj2)
    End Operator

    Public Overrides Function GetHashCode() As Int32
        Return _identificador.GetHashCode()
    End Function

    '---------------------------------------------------------------
    '   MÉTODOS ESTÁTICOS
    '---------------------------------------------------------------
    Public Shared Function ObtenhaItem(ByVal valor As Object) As T
        Return ObtenhaItem(GetType(T), valor)
    End Function

    ''' <summary>
    ''' Chosen for arguments typed String at compile time; a string held in an Object variable goes
    ''' to the identifier-only overload above.
    ''' </summary>
    Public Shared Function ObtenhaItem(ByVal valor As String) As T
        Return ObtenhaItem(GetType(T), valor)
    End Function

    'OBTENHA TODOS===================================================
    Public Shared Function ObtenhaTodos() As IList(Of T)
        Return ObtenhaTodos(GetType(T))
    End Function

    Protected Shared Function ObtenhaTodos(ByVal tipo As Type) As IList(Of T)
        Dim lista As IList(Of T)
        lista = New List(Of T)()

        For Each propriedade As Reflection.PropertyInfo In tipo.GetProperties()
            ' Public properties qualify when their type is public and named like T, which covers T
            ' itself, or derives from T.
            If ((propriedade.PropertyType.IsPublic AndAlso propriedade.PropertyType.Name.Equals(GetType(T).Name)) OrElse propriedade.PropertyType.IsSubclassOf(GetType(T))) Then
                Dim item As T
                ' item is passed as the GetValue target, and for class types it is Nothing, so
                ' only Shared properties can be read without an exception.
                item = CType(Nothing, T)
                item = CType(propriedade.GetValue(item, System.Reflection.BindingFlags.Static Or System.Reflection.BindingFlags.GetProperty, Nothing, Nothing, System.Globalization.CultureInfo.CurrentCulture), T)
                lista.Add(item)
            End If
        Next

        Return lista
    End Function

    'OBTENHAITEM====================================================
    Protected Shared Function ObtenhaItem(ByVal tipoEnumerador As Type, ByVal valor As Object) As T
        Return ObtenhaItem(tipoEnumerador, valor, "Identificador")
    End Function

    Protected Shared Function ObtenhaItem(ByVal tipoEnumerador As Type, ByVal valor As String) As T
        ' Description match wins; the search by identifier text runs only when no description
        ' equals valor exactly, case included.
        Return CType(If(CObj(ObtenhaItem(tipoEnumerador, valor, "Descricao")), ObtenhaItemPeloTextoDoIdentificador(tipoEnumerador, valor)), T)
    End Function

    Private Shared Function ObtenhaItemPeloTextoDoIdentificador(ByVal tipoEnumerador As Type, ByVal valor As String) As T
        For Each item As T In ObtenhaTodos(tipoEnumerador)
            ' Ordinal, case-sensitive text match, so "7" finds an item whose identifier is the
            ' Integer 7; items with Nothing identifiers are skipped.
            If (item.Identificador IsNot Nothing AndAlso String.Equals(item.Identificador.ToString(), valor)) Then
                Return item
            End If
        Next

        Return Nothing
    End Function

    Protected Shared Function ObtenhaItem(ByVal tipoEnumerador As Type, ByVal valor As Object, ByVal propriedade As String) As T
        For Each item As T In ObtenhaTodos(tipoEnumerador)
            ' A property value of Nothing throws NullReferenceException here, as does a
            ' propriedade name the item type lacks.
            If (item.GetType().GetProperty(propriedade).GetValue(item, Nothing).Equals(valor)) Then
                Return item
            End If
        Next

        Return Nothing
    End Function

End Class
End Namespace
