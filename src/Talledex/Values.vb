Imports System.Runtime.CompilerServices
Imports System.Reflection
Imports System.Resources
''' <summary>
''' Métodos de auxilio para retorno de um atributo de Enum.
''' </summary>
Public Module Values
    ''' <summary>
    ''' Retorna o atributo de um valor Enum.
    ''' </summary>
    ''' <param name="value">Enum.</param>
    ''' <returns>Atributo.</returns>
    Public Function GetAttribute(Of T As Attribute)(ByVal value As [Enum]) As T
        ' The value must be a declared member. For an undefined number or combined flags, ToString
        ' names no member, GetMember returns an empty array and the index throws. Nothing is
        ' returned when the member has no attribute of type T.
        Dim att As Object = value.[GetType]().GetMember(value.ToString())(0).GetCustomAttributes(GetType(T), False)
        Return If(att.Length > 0, CType(att(0), T), Nothing)
    End Function

    ''' <summary>
    ''' Retorna o atributo de um valor Property.
    ''' </summary>
    ''' <param name="value">Property.</param>
    ''' <returns>Atributo.</returns>
    Public Function GetAttributes(Of T As Attribute)(ByVal value As PropertyInfo) As Object
        Dim att As T()
        att = value.GetCustomAttributes(GetType(T), False)
        Return If(att Is Nothing OrElse att.Length = 0, Nothing, att)
    End Function

    ''' <summary>
    ''' Retorna a descrição do atributo Values da propriedade.
    ''' </summary>
    ''' <param name="value">Objeto</param>
    ''' <returns>Descrição do valor.</returns>
    Public Function GetValuesAttributeDescription(value As Object, propertyName As String) As String
        ' The property name is matched ignoring case. If no public property matches, prop is
        ' Nothing and the next line throws.
        Dim prop As PropertyInfo = value.GetType.GetProperties.FirstOrDefault(Function(x) x.Name.ToLower = propertyName.ToLower)
        Dim valueAttrs As ValuesAttribute() = prop.GetCustomAttributes(Of ValuesAttribute)()
        Dim oValue As Object = prop.GetValue(value)

        If valueAttrs Is Nothing OrElse valueAttrs.Length = 0 OrElse oValue Is Nothing OrElse String.IsNullOrEmpty(oValue.ToString) Then
            Return String.Empty
        End If

        ' This comparison is late-bound, so an enum or numeric value equal to Codigo matches.
        If TypeOf oValue Is Boolean AndAlso CBool(oValue) Then oValue = 1
        Dim attribute As ValuesAttribute = valueAttrs.FirstOrDefault(Function(x) x.Codigo = oValue)

        If attribute Is Nothing Then
            Return String.Empty
        End If

        Return attribute.Descricao
    End Function

    ''' <summary>
    ''' Retorna o Codigo do atributo Values da propriedade.
    ''' </summary>
    ''' <param name="value">Objeto</param>
    ''' <returns>Descrição do valor.</returns>
    Public Function GetValuesAttributeCodigo(value As Object, propertyName As String) As Integer
        Dim prop As PropertyInfo = value.GetType.GetProperties.FirstOrDefault(Function(x) x.Name.ToLower = propertyName.ToLower)
        Dim valueAttrs As ValuesAttribute() = prop.GetCustomAttributes(Of ValuesAttribute)()
        Dim oValue As Object = prop.GetValue(value)

        If valueAttrs Is Nothing OrElse valueAttrs.Length = 0 OrElse oValue Is Nothing OrElse String.IsNullOrEmpty(oValue.ToString) Then
            ' Integer.MinValue means "no code". That covers no Values attributes, a null or empty
            ' value, or a value matching no attribute.
            Return Integer.MinValue
        End If

        If TypeOf oValue Is Boolean AndAlso CBool(oValue) Then oValue = 1
        Dim attribute As ValuesAttribute = valueAttrs.FirstOrDefault(Function(x) x.Codigo = oValue)

        If attribute Is Nothing Then
            Return Integer.MinValue
        End If

        ' This is the property value itself, returned only when it is a declared code. For
        ' example, value 3 with Values(3, ...) gives 3, and value 9 with no such attribute gives
        ' Integer.MinValue.
        Return attribute.Codigo
    End Function
End Module
