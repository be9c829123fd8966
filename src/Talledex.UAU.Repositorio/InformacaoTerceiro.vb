''' <summary>
''' Adds keyed reads, an upsert and a bulk delete to _InformacaoTerceiro, filtering on Num_InfoTer
''' or NumLotTrib_InfoTer through the inherited Where and Query.Load. ConsultarPorChave and
''' ConsultarPorNumLotacaoTributaria load into this object and replace its filter and rows. The
''' ConsultaLista methods load into a fresh instance instead. Gravar and ExcluirPorNumLotaTrib run
''' the lookups that load into this object, so they overwrite whatever it held before.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InformacaoTerceiro
    Inherits _InformacaoTerceiro


    Public Sub New()
    End Sub

    Public Sub loadDefaultView(sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when the filter matches no row; otherwise GetInfoData builds the info from
    ''' the loaded data.
    ''' </summary>
    Public Function ConsultarPorChave(NumTerceiro As Integer) As InformacaoTerceiroInfo
        Try
            Me.Where.Num_InfoTer.Value = NumTerceiro

            Me.Query.Load("AND")
            If Me.RowCount <= 0 Then
                Return Nothing
            End If

            Return GetInfoData()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Works on a new instance, so the caller's object keeps its own filter and rows.
    ''' </summary>
    Public Function ConsultaListaPorChave(NumTerceiro As Integer) As InformacaoTerceiro
        Dim _retorno As New InformacaoTerceiro()
        Try
            _retorno.Where.Num_InfoTer.Value = NumTerceiro
            _retorno.Query.Load("AND")
            Return _retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultaListaPorLotacaoTrib(NumLotacaoTributaria As Integer) As InformacaoTerceiro
        Dim _retorno As New InformacaoTerceiro()
        Try
            _retorno.Where.NumLotTrib_InfoTer.Value = NumLotacaoTributaria
            _retorno.Query.Load("AND")
            Return _retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns this same object when rows match, not a copy, or Nothing when none match.
    ''' </summary>
    Public Function ConsultarPorNumLotacaoTributaria(numLotacaoTributaria As Integer) As InformacaoTerceiro
        Try
            Me.Where.NumLotTrib_InfoTer.Value = numLotacaoTributaria

            Me.Query.Load("AND")
            If Me.RowCount <= 0 Then
                Return Nothing
            End If

            Return Me
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Acts as an upsert: it calls Insert when ConsultarPorChave finds no row for info.Num_InfoTer
    ''' and Alter otherwise. It returns True or lets the exception propagate, never False.
    ''' </summary>
    Public Function Gravar(info As InformacaoTerceiroInfo) As Boolean
        Dim _restoricao As New InformacaoTerceiroInfo()

        Try
            If ConsultarPorChave(info.Num_InfoTer) Is Nothing Then
                Me.Insert(info)
            Else
                Me.Alter(info)
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function Excluir(info As InformacaoTerceiroInfo) As Boolean
        Try
            Me.Delete(info)

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ExcluirPorNumLotaTrib(numLotacaoTributaria As Integer) As Boolean
        Dim _list As New List(Of InformacaoTerceiroInfo)
        Dim _terceiro As New InformacaoTerceiro()
        Try
            ' The lookup returns Me or Nothing, so _terceiro ends up as this object or Nothing.
            _terceiro = Me.ConsultarPorNumLotacaoTributaria(numLotacaoTributaria)
            If _terceiro IsNot Nothing Then
                Do While Not _terceiro.DefaultView.EOF
                    _list.Add(_terceiro.GetInfoData())
                    _terceiro.MoveNext()
                Loop

                ' Every row is copied into _list before the first Delete, so the walk over
                ' DefaultView ends before anything is removed. For example, three matching rows
                ' give three Delete calls, and no match returns True with none.
                For Each _info As InformacaoTerceiroInfo In _list
                    Me.Delete(_info)
                Next
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
