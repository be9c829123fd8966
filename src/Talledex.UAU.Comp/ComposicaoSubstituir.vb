' Holds codigoComposicao and codigoInsumo values and lets a caller fill either one by column name.
' SetValueColumnFromRS asks GetFieldInfo for the private field, then writes the value directly,
' bypassing the property setters.
Imports GTCC = Talledex.ICity.Comum.ComponentesComuns

Public Class ComposicaoSubstituir

    Private _codigoComposicao As String
    Private _codigoInsumo As String


    ''' <summary>
    ''' Returns columnName only when GetConvertedValue gives False and alterar is True. Every other
    ''' path returns an empty string, including a failed conversion with alterar False, which leaves
    ''' the field unchanged. value must not be Nothing, since ToString is called on it.
    ''' </summary>
    Function SetValueColumnFromRS(ByVal columnName As String, ByVal value As Object, Optional ByVal alterar As Boolean = False, Optional ByVal defaultValue As Object = Nothing) As String

        Try

            Dim fld As Reflection.FieldInfo = GetFieldInfo(columnName)
            If value.ToString.Trim() = "" AndAlso Not IsNothing(defaultValue) Then value = defaultValue
            If value.ToString.Trim() = "" Then
                ' Blank input is stored as given, so a whitespace-only string lands in the field
                ' unchanged rather than being cleared.
                fld.SetValue(Me, value)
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
            ' IgnoreCase lets "CodigoInsumo" find _codigoInsumo; a name with no matching field
            ' returns Nothing.
            Return ob.GetField("_" & columnName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)

        Catch ex As Exception
            Throw
        End Try

    End Function


    Public Property codigoComposicao() As String
        Get
            Return _codigoComposicao
        End Get
        Set(ByVal value As String)
            _codigoComposicao = value
        End Set
    End Property
    Public Property codigoInsumo() As String
        Get
            Return _codigoInsumo
        End Get
        Set(ByVal value As String)
            _codigoInsumo = value
        End Set
    End Property
End Class
