Imports Talledex.UAU.DAL
Imports System.Reflection
Imports System.Runtime.CompilerServices
''' <summary>
''' Copies values between rows, DTOs and entities by matching names, converting each value to the
''' target property type.
''' </summary>
Public Module FieldsHelpers

    Friend Sub SetValueMapper(Of Tdestino As Class, Torigem As Class)(ByRef destino As Tdestino,
                                                                       ByVal origem As Torigem,
                                                                       ByVal parametroDestino As FieldsParameter,
                                                                       ByVal parametroOrigem As FieldsParameter)
        If destino Is Nothing Then
            destino = Activator.CreateInstance(Of Tdestino)()
        End If

        ' The destination is left untouched when there is no source, no matching property or no
        ' public setter.
        If origem IsNot Nothing AndAlso parametroDestino.Propriedade IsNot Nothing AndAlso parametroDestino.Propriedade.SetMethod IsNot Nothing AndAlso parametroDestino.Propriedade.SetMethod.IsPublic Then

            Dim valor As Object = Nothing
            ' EInfo must be true only for Info instances, or TryCast gives Nothing and this
            ' throws. A column flagged null leaves valor Nothing instead of reading the property.
            If (parametroOrigem.EInfo AndAlso Not TryCast(CObj(origem), Info).IsColumnNull(parametroOrigem.Name)) OrElse Not parametroOrigem.EInfo Then
                valor = parametroOrigem.Propriedade.GetValue(origem)
            End If

            'Por valor sempre tem dominio tratar usando os valores do codigo tabelado.
            If parametroOrigem.UsaValues AndAlso valor IsNot Nothing Then
                ' Convert.ToInt32 requires a numeric, Boolean (True is 1) or enum value here. Any
                ' other value throws.
                valor = parametroOrigem.GetDescriptionValues(Convert.ToInt32(valor))
            End If

            '(E)Informacao do banco (O)Objeto
            If parametroDestino.EInfo AndAlso valor Is Nothing Then
                ' For Info destinations, null is recorded through SetColumnNull instead of being
                ' assigned to the property.
                TryCast(CObj(destino), Info).SetColumnNull(parametroDestino.NameField)

            Else
                'Por valor sempre tem dominio tratar usando os valores do codigo tabelado.
                If parametroDestino.UsaValues AndAlso valor IsNot Nothing Then
                    valor = parametroDestino.GetCodigoValues(CStr(valor))
                End If
                ' A failed conversion stores the type's default instead of throwing, except for
                ' enum properties.
                parametroDestino.Propriedade.SetValue(destino, ChangeTypeDefaultNoError(valor, parametroDestino.Propriedade.PropertyType, parametroDestino.Name))
            End If

        End If


    End Sub

    ''' <summary>
    ''' Converte um listado de Classes usando as propriedades com atributo  "MapperFields".
    ''' ATENÇÃO: Apenas atributos configurados como Fieldparameter.AcessarPor.Ambos são aceitos como mapper.
    ''' </summary>
    ''' <typeparam name="T">Collection do DTO</typeparam>
    ''' <returns>Lista de DTO processados.</returns>
    Public Function ToObject(Of T)(ByVal item As T, ByVal dataRow As DataRow,
                                   ByVal ColumnNames As List(Of String),
                                   ByVal Propriedades() As PropertyInfo,
                                   ByVal EInfo As Boolean) As T

        ' When no item is passed, T needs a public parameterless constructor.
        Dim oItem As Object = item
        If oItem Is Nothing Then
            oItem = Activator.CreateInstance(Of T)()
        End If

        ' Columns are applied in parallel to one object. Assignment order is not fixed, and
        ' setters and SetColumnNull run concurrently.
        Parallel.ForEach(ColumnNames, Sub(column)

                                          ' Column names match property names ignoring case.
                                          ' Unmatched columns and properties without a public
                                          ' setter are skipped.
                                          Dim prop As PropertyInfo = Propriedades.Where(Function(x) x.Name.ToLower = column.ToLower).FirstOrDefault
                                          If prop IsNot Nothing AndAlso prop.SetMethod IsNot Nothing AndAlso prop.SetMethod.IsPublic Then

                                              If dataRow(column) Is Nothing OrElse IsDBNull(dataRow(column)) = True Then
                                                  If EInfo Then
                                                      CType(oItem, Info).SetColumnNull(column)
                                                      Return
                                                  End If
                                                  ' Null becomes Nothing for reference and nullable
                                                  ' types and 0 or False for primitives and enums.
                                                  prop.SetValue(oItem, ChangeTypeDefaultNoError(Nothing, prop.PropertyType, column))
                                                  Return
                                              End If

                                              prop.SetValue(oItem, ChangeTypeDefaultNoError(dataRow(column), prop.PropertyType, column))
                                          End If
                                      End Sub)

        Return oItem
    End Function

    ''' <summary>
    ''' Retorna o valor default de um type.
    ''' </summary>
    ''' <param name="type">Type desejado.</param>
    ''' <returns>0,false..</returns>
    Public Function GetDefaultValue(ByVal type As Type) As Object
        If type Is Nothing OrElse Not type.IsValueType OrElse type.ContainsGenericParameters Then
            Return Nothing
        End If

        ' Primitives, and value types other than non-public top-level ones, get a zeroed instance.
        ' A Nullable type gives Nothing.
        If type.IsPrimitive OrElse Not type.IsNotPublic Then
            Return Activator.CreateInstance(type)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Converte um valor datarow para o tipo da propriedade destino.
    ''' Caso não trapa e retorne o default do destino.
    ''' </summary>
    ''' <param name="value">Valor a ser convertido.</param>
    ''' <param name="T">Tipo de destino.</param>
    ''' <param name="nameColumn">Nome da coluna para a exception.</param>
    ''' <returns></returns>
    Public Function ChangeTypeDefaultNoError(value As Object, ByVal T As Type, ByVal nameColumn As String) As Object
        Dim oValueDestino As Object
        Dim oValue As Object
        Try

            oValue = Nothing
            ' Nullable targets are converted to their underlying type, for example Integer? to
            ' Integer.
            Dim tType As Type = IIf(Nullable.GetUnderlyingType(T) Is Nothing, T, Nullable.GetUnderlyingType(T))

            Try
                oValue = Convert.ChangeType(value, tType)
            Catch
                ' The invariant culture is tried only when the current culture throws. A string
                ' that parses under the current culture keeps that result.
                oValue = Convert.ChangeType(value, tType, System.Globalization.CultureInfo.InvariantCulture)
            End Try

            oValueDestino = oValue
        Catch

            ' Convert.ChangeType cannot target an enum, so enums always reach this branch.
            ' Enum.Parse accepts either a member name or a number, such as 2 read as "2". A
            ' nullable enum is parsed as its underlying enum, and Nothing gets the default.
            Dim eType As Type = If(Nullable.GetUnderlyingType(T), T)
            If eType.IsEnum AndAlso value IsNot Nothing Then
                Try
                    oValueDestino = [Enum].Parse(eType, CStr(value))
                Catch
                    Throw New Exception(String.Format("O valor [{0}] vindo do banco de dados para o campo [{1}], não é equivalente a uma conversão implicita para o enumerador.", value, nameColumn))
                End Try

            Else
                ' Any other failure is silent and yields the target type's default.
                oValueDestino = GetDefaultValue(T)
            End If
        End Try

        Return oValueDestino

    End Function

    ''' <summary>
    ''' Retorna o atributo de um valor Property.
    ''' </summary>
    ''' <param name="value">Property.</param>
    ''' <returns>Atributo.</returns>
    Public Function GetAttribute(Of T As Attribute)(ByVal value As PropertyInfo) As T
        ' Returns Nothing when the attribute is absent. It throws when more than one is present,
        ' so multi-use attributes such as ValuesAttribute need GetAttributes.
        Dim att As Object = CustomAttributeExtensions.GetCustomAttribute(value, GetType(T), False)
        Return If(att Is Nothing, Nothing, CType(att, T))
    End Function

    ''' <summary>
    ''' Converte uma objeto usando as propriedades do tipo FieldsParameter.
    ''' </summary>
    ''' <typeparam name="TDto">DTO</typeparam>
    ''' <param name="value">Instância do objeto de origem.</param>
    ''' <param name="instancia">Instância do objeto de destino.</param>
    ''' <returns>Objeto processado.</returns>
    Public Function ConvertDTOMapperFieldsItem(Of TDto As Class, TDestino As Class)(ByVal value As TDto, Optional ByVal instancia As TDestino = Nothing) As TDestino

        Dim parDestino As List(Of Talledex.FieldsParameter) = FieldsParameter.CreateInstance(Of TDestino)()
        Dim parOrigem As List(Of Talledex.FieldsParameter) = FieldsParameter.CreateInstance(Of TDto)()
        ' A passed instance is filled in place and returned.
        If instancia Is Nothing Then
            instancia = Activator.CreateInstance(Of TDestino)()
        End If
        Return ConvertDTOMapperFields(value, parDestino, parOrigem, instancia)
    End Function

    ''' <summary>
    ''' Converte uma listado de Classes usando as propriedades do tipo FieldsParameter.
    ''' </summary>
    ''' <typeparam name="TDto">Collection do DTO</typeparam>
    ''' <typeparam name="TDestino">Class a ser processada.</typeparam>
    Public Function ConvertDTOMapperFieldsList(Of TDto As Class, TDestino As Class)(ByVal value As List(Of TDto)) As List(Of TDestino)
        ' The parameter lists are built once and reused for every item. A null list throws, and an
        ' empty list gives an empty list.
        Dim parDestino As List(Of Talledex.FieldsParameter) = FieldsParameter.CreateInstance(Of TDestino)()
        Dim parOrigem As List(Of Talledex.FieldsParameter) = FieldsParameter.CreateInstance(Of TDto)()

        Dim list As New List(Of TDestino)
        For Each o As TDto In value
            Dim instancia As TDestino = Activator.CreateInstance(Of TDestino)()
            list.Add(ConvertDTOMapperFields(o, parDestino, parOrigem, instancia))
        Next
        Return list
    End Function

    ''' <summary>
    ''' Converte uma objeto usando as propriedades do tipo FieldsParameter.
    ''' </summary>
    ''' <typeparam name="TDto">DTO</typeparam>
    ''' <param name="value">Instância do objeto de origem.</param>
    ''' <param name="parDestino">Lista de propriedades do destino.</param>
    ''' <param name="instancia">Instância do objeto de destino.</param>
    ''' <returns>Objeto processado.</returns>
    Private Function ConvertDTOMapperFields(Of TDto As Class, TDestino As Class)(ByVal value As TDto,
                                 ByVal parDestino As List(Of Talledex.FieldsParameter),
                                 ByVal parOrigem As List(Of Talledex.FieldsParameter),
                                 ByVal instancia As TDestino) As TDestino

        ' Destination fields are filled in parallel on the same instance, matched to source fields
        ' by NameField ignoring case. A field with no source counterpart keeps its current value.
        ' When NameFields are duplicated, the first source field wins.
        Parallel.ForEach(parDestino, Sub(item)
                                         Dim par As FieldsParameter = parOrigem.Where(Function(x) x.NameField.ToLower = item.NameField.ToLower).FirstOrDefault
                                         If par Is Nothing = False Then
                                             SetValueMapper(instancia, value, item, par)
                                         End If
                                     End Sub)

        Return instancia

    End Function

End Module
