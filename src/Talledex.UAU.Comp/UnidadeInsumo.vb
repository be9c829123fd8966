''' <summary>
''' Holds one unit entry: a unit code and two nullable Byte flags, filled by column name through
''' SetValueColumnFromRS. That method locates the underscore-prefixed private field by reflection
''' and sets it directly. Blank values clear the field to Nothing instead of storing the blank
''' string.
''' </summary>
Public Class UnidadeInsumo


    Private _unidade As String
    Private _unidadePadrao As Byte?
    Private _unidadeAtiva As Byte?


    Function SetValueColumnFromRS(ByVal columnName As String, ByVal value As Object, Optional ByVal alterar As Boolean = False, Optional ByVal defaultValue As Object = Nothing) As String

        Try

            Dim fld As Reflection.FieldInfo = GetFieldInfo(columnName)
            If value.ToString.Trim() = "" AndAlso Not IsNothing(defaultValue) Then value = defaultValue
            If value.ToString.Trim() = "" Then
                ' Nothing suits the Byte? fields, which cannot hold a blank string. For _unidade
                ' it leaves Nothing rather than an empty string.
                fld.SetValue(Me, Nothing)
                Return ""
            End If
            If GetConvertedValue(value, fld) = False Then
                If alterar = True Then
                    Return columnName
                End If
            Else
                fld.SetValue(Me, value)
            End If
            Return ""
        Catch ex As Exception
            Throw
        End Try

    End Function
    Private Function GetFieldInfo(ByVal columnName As String) As System.Reflection.FieldInfo
        Try

            Dim ob As Type = Me.GetType
            ' IgnoreCase lets "UNIDADEATIVA" resolve to _unidadeAtiva, and a name with no such
            ' field makes GetField return Nothing. The auto-property Inativo keeps its value in a
            ' private field named _Inativo, so "Inativo" also resolves here.
            Return ob.GetField("_" & columnName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)

        Catch ex As Exception
            Throw
        End Try

    End Function


    Public Property unidade() As String
        Get
            Return _unidade
        End Get
        Set(ByVal value As String)
            _unidade = value
        End Set
    End Property
    Public Property unidadePadrao() As Byte?
        Get
            Return _unidadePadrao
        End Get
        Set(ByVal value As Byte?)
            _unidadePadrao = value
        End Set
    End Property
    Public Property unidadeAtiva() As Byte?
        Get
            Return _unidadeAtiva
        End Get
        Set(ByVal value As Byte?)
            _unidadeAtiva = value
        End Set
    End Property

    ''' <summary>
    ''' True when the unit is inactive in the units register (Unidade): a batch update refuses to add
    ''' such a unit to a material. Whoever fills the unit sets it; False by default.
    ''' </summary>
    Public Property Inativo As Boolean
End Class
