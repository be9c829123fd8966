Imports System.Runtime.InteropServices

Namespace UAU.DAL
''' <summary>
''' ComClass exposes the public members of this class to COM clients such as VB6, which is why
''' string-returning variants exist here.
''' </summary>
<ComClass()>
Public Class Info

    ''' <summary>
    ''' True once the object was read from a row of the database (the InfoBuilders set it). A
    ''' field, not a property, so that Equals, which walks the properties, leaves it out.
    ''' </summary>
    Public Exists As Boolean

    ''' <summary>
    ''' Looks up the private instance field named "_" plus the column name, ignoring case; an
    ''' unknown column gives Nothing, and every caller then throws on it.
    ''' </summary>
    Private Function GetFieldInfo(columnName As String) As System.Reflection.FieldInfo
        Return Me.GetType().GetField("_" + columnName, System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
    End Function

    ''' <summary>
    ''' 	O nome dessa categoria é ValueColumnVB6, não deve ser usado para outra coisa, e feito apenas para o VB6.
    ''' </summary>
    ''' <returns>Retorna  o valor da coluna informada como String</returns>
    Public Function GetValueColumnVB6(columnName As String) As String
        ' Only fields declared exactly as Long pass; a Nullable(Of Long) field has a different
        ' FieldType and is rejected too.
        If GetFieldInfo(columnName).FieldType.Equals(GetType(Long)) = False Then
            Throw New Exception("O tipo da coluna informada não pode ser usada para buscar o valor como string, problema de performace")

        End If
        Return GetValueColumn(columnName).ToString()
    End Function

    Public Function IsColumnNull(ColumnName As String) As Boolean
        Dim resultado As Boolean
        ' The value is read outside the Try, so an unknown column throws here instead of reporting
        ' the column as null.
        Dim Valor As Object = Me.GetValueColumn(ColumnName)

        Try
            If IsNothing(Valor) Then
                resultado = True
            Else
                resultado = False
            End If

        Catch ex As Exception
            resultado = True
        End Try

        Return resultado
    End Function

    Public Sub SetColumnNull(ColumnName As String)
        Me.SetValueColumn(ColumnName, Nothing)
    End Sub

    ''' <summary>
    ''' 	Define o valor de uma coluna, apenas entradas inputadas corretamente serão aceitas
    ''' </summary>
    Public Sub SetValueColumn(columnName As String, value As Object)
        Dim field As System.Reflection.FieldInfo = Me.GetFieldInfo(columnName)
        ' Nothing is stored directly because Convert.ChangeType cannot turn Nothing into a value
        ' type.
        If value Is Nothing Then
            field.SetValue(Me, value)
            Exit Sub
        End If
        ' ChangeType cannot target Nullable(Of T), so it converts to T and the boxed T is then
        ' assigned to the nullable field; for example "12" into a Nullable(Of Integer) field
        ' becomes Integer 12.
        Dim tipoTransform As Type = IIf(Nullable.GetUnderlyingType(field.FieldType) Is Nothing, field.FieldType, Nullable.GetUnderlyingType(field.FieldType))
        Try
            value = Convert.ChangeType(value, tipoTransform)
        Catch
            ' The current culture is tried first and wins whenever it parses; a failure under the
            ' invariant culture as well propagates to the caller.
            value = Convert.ChangeType(value, tipoTransform, System.Globalization.CultureInfo.InvariantCulture)
        End Try
        field.SetValue(Me, value)
    End Sub

    Public Function GetValueColumn(columnName As String) As Object
        Dim field As System.Reflection.FieldInfo = Me.GetFieldInfo(columnName)
        Return field.GetValue(Me)
    End Function

    Public Overrides Function Equals(obj As Object) As Boolean

        ' A non-Info argument, including Nothing, is never equal.
        If TypeOf obj Is Info = False Then
            Return False
        End If

        ' Public property names are used as column names, so every public property needs a
        ' matching "_" field, and obj must expose the same property names.
        For Each prop As System.Reflection.PropertyInfo In Me.GetType().GetProperties()
            Dim IsEqual As Boolean = False

            If Me.IsColumnNull(prop.Name) Xor obj.IsColumnNull(prop.Name) Then
                Return False

            ElseIf Me.IsColumnNull(prop.Name) And obj.IsColumnNull(prop.Name) Then
                IsEqual = True

            End If

            ' OrElse keeps Equals from being called on a Nothing value when both sides are null.
            If IsEqual OrElse (prop.GetValue(Me, Nothing).Equals((obj.GetType().GetProperty(prop.Name).GetValue(obj, Nothing)))) Then
                IsEqual = True
            Else
                IsEqual = False
            End If

            If IsEqual = False Then Return IsEqual
        Next

        Return True
    End Function
End Class
End Namespace
