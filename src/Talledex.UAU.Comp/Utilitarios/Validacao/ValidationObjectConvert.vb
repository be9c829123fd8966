' Copies property values into a new instance of another type, pairing properties by name without
' regard to case and converting each value to the destination property's type. Create one
' converter per type with CreateInstance, give the source its object with SetOrigem, then call
' GetNewValue on the source with the destination converter. Each side is classed as Info,
' SqlClientEntity or plain class, which decides how nulls are read and written. Failed conversions
' fall back to defaults, except for enums that cannot be parsed.
Imports System.Globalization
Imports System.Reflection
Imports Talledex.UAU.DAL

Namespace Utilitarios.Validacao
    Public Class ValidationObjectConvert
        ''' <summary>
        ''' SqlClientEntity is checked before Info, and anything deriving from neither counts as a
        ''' plain .NET class.
        ''' </summary>
        Private Sub New(Tipo As Type)
            Propriedades = Tipo.GetProperties().ToList()
            TipoObjeto = Tipo
            If Tipo.IsSubclassOf(GetType(SqlClientEntity)) Then
                Heranca = TipoClasse.UAURepositorio
            ElseIf Tipo.IsSubclassOf(GetType(Info)) Then 'sentido descendente Info -> BusinessEntity
                Heranca = TipoClasse.UAUInfo
            Else
                Heranca = TipoClasse.NetClass
            End If
        End Sub
        Public Shared Function CreateInstance(type As Type) As ValidationObjectConvert
            Return New ValidationObjectConvert(type)
        End Function
        ''' <summary>
        ''' Only the source converter needs this; the destination converter supplies just its type
        ''' and property list.
        ''' </summary>
        Public Sub SetOrigem(value As Object)
            Dados = value
        End Sub
        'Converte um objeto em outro
        Public Function GetNewValue(destino As ValidationObjectConvert) As Object
            ' The destination type needs a public parameterless constructor. Each destination
            ' property is filled in parallel, and a property with no source counterpart, such as
            ' Codigo with no CODIGO, gets a column with Existe False and is skipped.
            Dim Novo As Object = Activator.CreateInstance(destino.TipoObjeto)
            Parallel.ForEach(destino.Propriedades, Sub(column As System.Reflection.PropertyInfo)
                                                       Me.SetValueColumn(New GetValidationColumn((From prop In (Me.Propriedades) Where prop.Name.ToLower() = column.Name.ToLower()).FirstOrDefault(), Me.Heranca, Me.Dados), Novo, column, destino.Heranca)
                                                   End Sub)
            Return Novo
        End Function
        Private Sub SetValueColumn(origem As GetValidationColumn, ByRef destino As Object, propDestino As System.Reflection.PropertyInfo, tipoDestino As TipoClasse)
            ' Properties without a matching source or a public setter are not written, so they
            ' keep what the destination's constructor set.
            If origem.Existe AndAlso propDestino IsNot Nothing AndAlso propDestino.SetMethod IsNot Nothing AndAlso propDestino.SetMethod.IsPublic Then
                ' A null source into an Info or SqlClientEntity is recorded through SetColumnNull
                ' instead of an assignment.
                If origem.ENulo AndAlso tipoDestino <> TipoClasse.NetClass Then
                    'Marca como null a propriedade do destino
                    Select Case tipoDestino
                        Case TipoClasse.UAUInfo
                            DirectCast(destino, Info).SetColumnNull(propDestino.Name)
                        Case TipoClasse.UAURepositorio
                            DirectCast(destino, SqlClientEntity).SetColumnNull(propDestino.Name)
                    End Select
                Else
                    SetValueValid(propDestino, origem, destino)
                End If
            End If
        End Sub
        Private Sub SetValueValid(prop As System.Reflection.PropertyInfo, valor As GetValidationColumn, ByRef destino As Object)
            ' Null into a value type becomes its default, such as 0 for Integer or Nothing for
            ' Integer?.
            If valor.ENulo AndAlso prop.PropertyType.GetTypeInfo().IsValueType Then
                prop.SetValue(destino, GetDefaultValue(prop.PropertyType))
            Else
                prop.SetValue(destino, ChangeTypeDefaultNoError(valor.Valor, prop.PropertyType, prop.Name))
            End If
        End Sub
#Region "Conversores"
        ''' <summary>
        ''' Returns a zero-initialized instance for primitives and value types whose IsNotPublic is
        ''' False; everything else gives Nothing.
        ''' </summary>
        Protected Friend Function GetDefaultValue(type As Type) As Object
            If type Is Nothing OrElse Not type.IsValueType OrElse type.ContainsGenericParameters Then
                Return Nothing
            End If
            If type.IsPrimitive OrElse Not type.IsNotPublic Then
                Return Activator.CreateInstance(type)
            End If
            Return Nothing
        End Function
        Protected Friend Function ChangeTypeDefaultNoError(value As Object, T As Type, nameColumn As String) As Object
            Try
                Dim v As Object = Nothing
                ' A nullable target converts to its underlying type, so "42" for Integer? yields
                ' 42. The current culture is tried before the invariant one.
                Dim newType As Type = IIf(Nullable.GetUnderlyingType(T) Is Nothing, T, Nullable.GetUnderlyingType(T))
                Try
                    v = Convert.ChangeType(value, newType)
                Catch
                    v = Convert.ChangeType(value, newType, CultureInfo.InvariantCulture)
                End Try
                Return v
            Catch
                ' Only enum failures raise an error. Any other failed conversion, including
                ' Nothing into a value type, returns the default. A nullable enum is parsed as
                ' its underlying enum.
                Dim enumType As Type = If(Nullable.GetUnderlyingType(T), T)
                ' A numeric database value such as 2 reaches Enum.Parse as text and yields the
                ' enum value 2.
                If enumType.IsEnum AndAlso value IsNot Nothing Then
                    Try
                        Return [Enum].Parse(enumType, value)
                    Catch
                        Throw New Exception($"O valor [{value}] vindo do banco de dados para o campo [{nameColumn}], não é equivalente a uma conversão implicita para o enumerador.")
                    End Try
                End If
                Return GetDefaultValue(T)
            End Try
        End Function
#End Region
        ''' <summary>
        ''' Snapshot of one source property: whether it exists, whether it is null by its class
        ''' kind's rules, and its value, which is Nothing whenever null.
        ''' </summary>
        Protected Friend Class GetValidationColumn
            Protected Friend Sub New(prop As System.Reflection.PropertyInfo, tipo As TipoClasse, instancia As Object)
                If prop Is Nothing Then
                    Me._Nome = String.Empty
                    Me._Valor = Nothing
                    Me._Existe = False
                    Me._ENulo = True
                    Return
                End If
                Me._Nome = prop.Name
                Me._Existe = True
                Select Case tipo
                    Case TipoClasse.NetClass
                        Me._Valor = prop.GetValue(instancia)
                        Me._ENulo = (Me.Valor Is Nothing OrElse IsDBNull(Me.Valor))
                        Return
                    Case TipoClasse.UAUInfo
                        Me._ENulo = DirectCast(instancia, Info).IsColumnNull(Me.Nome)
                    Case TipoClasse.UAURepositorio
                        ' A repository with no rows counts as null for every column. For Info and
                        ' repository sources, the getter is read only when the column is not null.
                        Me._ENulo = (DirectCast(instancia, SqlClientEntity).RowCount = 0 OrElse DirectCast(instancia, SqlClientEntity).IsColumnNull(Me.Nome))
                End Select
                If Me.ENulo Then
                    Me._Valor = Nothing
                Else
                    Me._Valor = prop.GetValue(instancia)
                End If
            End Sub
            Public ReadOnly Property Existe As Boolean
                Get
                    Return Me._Existe
                End Get
            End Property
            Public ReadOnly Property ENulo As Boolean
                Get
                    Return Me._ENulo
                End Get
            End Property
            Public ReadOnly Property Valor As Object
                Get
                    Return Me._Valor
                End Get
            End Property
            Public ReadOnly Property Nome As String
                Get
                    Return Me._Nome
                End Get
            End Property
            Private _Existe As Boolean
            Private _ENulo As Boolean
            Private _Valor As Object
            Private _Nome As String
        End Class
        Protected Friend Enum TipoClasse
            UAUInfo
            UAURepositorio
            NetClass
        End Enum
        Private Propriedades As List(Of System.Reflection.PropertyInfo)
        Private TipoObjeto As Type
        Private Dados As Object
        Private Heranca As TipoClasse
    End Class
End Namespace
