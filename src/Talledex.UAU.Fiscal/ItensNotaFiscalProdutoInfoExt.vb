' Extends Repositorio.ItensNotaFiscalProdutoInfo with seven String properties that start as
' Nothing, and adds reflection helpers that clear or test a base-type field given the column name
' without its leading underscore. Neither helper touches the seven added properties, because they
' look only at fields found on the base type, under names beginning with "_".
Imports System.Runtime.InteropServices

<Classinterface(ClassInterfaceType.AutoDual)> _
Public Class ItensNotaFiscalProdutoInfoExt
    Inherits Repositorio.ItensNotaFiscalProdutoInfo

    Private DescricaoPis_stValue As String
    Private DescricaoCofins_stValue As String
    Private DescricaoIcms_stValue As String
    Private Descr_nopValue As String
    Private DescricaoIPI_stValue As String
    Private Descr_apiValue As String
    Private DescricaoCSOSN_stValue As String

    Public Sub New()

    End Sub

    Public Property DescricaoPis_st() As String
        Get
            Return DescricaoPis_stValue
        End Get
        Set(ByVal Value As String)
            DescricaoPis_stValue = Value
        End Set
    End Property

    Public Property DescricaoCofins_st() As String
        Get
            Return DescricaoCofins_stValue
        End Get
        Set(ByVal Value As String)
            DescricaoCofins_stValue = Value
        End Set
    End Property

    Public Property DescricaoIcms_st() As String
        Get
            Return DescricaoIcms_stValue
        End Get
        Set(ByVal Value As String)
            DescricaoIcms_stValue = Value
        End Set
    End Property

    Public Property Descr_nop() As String
        Get
            Return Descr_nopValue
        End Get
        Set(ByVal Value As String)
            Descr_nopValue = Value
        End Set
    End Property

    Public Property DescricaoIPI_st() As String
        Get
            Return DescricaoIPI_stValue
        End Get
        Set(ByVal Value As String)
            DescricaoIPI_stValue = Value
        End Set
    End Property

    Public Property Descr_api() As String
        Get
            Return Descr_apiValue
        End Get
        Set(ByVal Value As String)
            Descr_apiValue = Value
        End Set
    End Property

    Public Property DescricaoCSOSN_st() As String
        Get
            Return DescricaoCSOSN_stValue
        End Get
        Set(ByVal Value As String)
            DescricaoCSOSN_stValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Worked case: for columnName "Qtd", a Long field _Qtd gets CLng(Nothing), which is 0; a
    ''' String field _Qtd gets Nothing; a Decimal field _Qtd also gets Nothing, which reflection
    ''' turns into that value type's default of 0.
    ''' </summary>
    Public Sub SetColumnNullBase(ByVal columnName As String)
        Dim fi = (Me.GetType().BaseType.GetField("_" & columnName, System.Reflection.BindingFlags.Instance _
                                                                            Or System.Reflection.BindingFlags.NonPublic))

        If fi.FieldType.Name = "Int64" Then

            fi.SetValue(Me, CLng(Nothing))
        Else
            fi.SetValue(Me, Nothing)
        End If
    End Sub

    Public Function IsColumnNullBase(ByVal columnName As String) As Boolean
        ' IsNothing is applied to the value GetValue returns: it is True for a reference or
        ' Nullable field holding no value, and never True for a plain Long, Decimal or other
        ' non-nullable value type, because the boxed value exists even when it is 0.
        If IsNothing(Me.GetType().BaseType.GetField("_" & columnName, System.Reflection.BindingFlags.Instance _
                                                                        Or System.Reflection.BindingFlags.NonPublic).GetValue(Me)) Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
