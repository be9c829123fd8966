' Maps a composition record between three naming schemes and fills its properties by name through
' reflection. The three schemes are normalized names that match the property names, original
' column names, and on-screen labels. The constructor builds one ConfigComposicoesModelo per
' column in configsComposicoesModelo. The setters find the auto-property backing field named "_"
' plus the column name, convert the incoming value to that field's type with GetConvertedValue,
' write it, and then store the caller's change flag on the matching config entry. The alterar
' function later reads that flag back, while the two name lookups only read the list.
Imports System.Reflection
Imports System.Runtime.InteropServices
''' <summary>
''' Mapping for one column: NomeNormalizado is the key every lookup matches on, NomeOriginal and
''' NomeCampoTela are what the two name lookups return, and Alterar is overwritten by each setter
''' call for that column.
''' </summary>
Public Class ConfigComposicoesModelo
    Public Property NomeNormalizado() As String
    Public Property NomeCampoTela() As String
    Public Property NomeOriginal() As String
    Public Property Alterar() As Boolean
End Class

<ComVisible(False)>
Public Class ColumnNamesComposicao
    Public Const codigo As String = "codigo"
    Public Const descricao As String = "descricao"
    Public Const unidade As String = "unidade"
    Public Const producaoDeEquipe As String = "producaoDeEquipe"
    Public Const tipoCusto As String = "tipoCusto"
    Public Const tipoComposicao As String = "tipoComposicao"
    Public Const categoriaComp As String = "categoriaComp"
    Public Const usuario As String = "usuario"
    Public Const usuarioAlteracao As String = "usuarioAlteracao"
    Public Const categoriaMovFin As String = "categoriaMovFin"
    Public Const CAP As String = "CAP"
    Public Const CAPEstorno As String = "CAPEstorno"
    Public Const CAPTransacaoFinanceira As String = "CAPTransacaoFinanceira"
    Public Const NCM As String = "NCM"
    Public Const CEST As String = "CEST"
    Public Const aplicacao As String = "aplicacao"
    Public Const codigoServicoFiscal As String = "codigoServicoFiscal"
    Public Const controlaFVS As String = "controlaFVS"
    Public Const status As String = "status"
    Public Const statusConfirmacao As String = "statusConfirmacao"
    Public Const dataCadastro As String = "dataCadastro"
    Public Const porcQtdeExcedidaEntrega As String = "porcQtdeExcedidaEntrega"
    Public Const porcPrecoExcedidoEntrega As String = "porcPrecoExcedidoEntrega"
    Public Const porcPrecoReduzidoEntrega As String = "porcPrecoReduzidoEntrega"
End Class

Public Class ComposicoesModelo
    ''' <summary>
    ''' Filled by the constructor with one entry per constant in ColumnNamesComposicao (24 in all);
    ''' the shown methods change only the entries' Alterar flags.
    ''' </summary>
    Public configsComposicoesModelo As List(Of ConfigComposicoesModelo)

    ''' <summary>
    ''' Every entry starts with Alterar = False, so alterar reports False for a column until a
    ''' setter marks it.
    ''' </summary>
    Public Sub New()
        configsComposicoesModelo = New List(Of ConfigComposicoesModelo)
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.codigo, .NomeOriginal = "cod_comp", .NomeCampoTela = "Código"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.descricao, .NomeOriginal = "Descr_comp", .NomeCampoTela = "Descrição"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.unidade, .NomeOriginal = "unid_comp", .NomeCampoTela = "Unidade"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.status, .NomeOriginal = "AtInat_comp", .NomeCampoTela = "Status (0 - Ativo, 1 - Inativo)"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.statusConfirmacao, .NomeOriginal = "Status_comp", .NomeCampoTela = "Status de confirmação (1 - Confirmado, 0 - Pendente)"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.dataCadastro, .NomeOriginal = "DataCad_comp", .NomeCampoTela = "Data de cadastro"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.producaoDeEquipe, .NomeOriginal = "prod_comp", .NomeCampoTela = "Produção de equipe"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.tipoCusto, .NomeOriginal = "custo_comp", .NomeCampoTela = "Tipo de custo da composição (D - Direto, I - Indireto)"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.tipoComposicao, .NomeOriginal = "civilPes_comp", .NomeCampoTela = "Tipo da composição (0 - Civil, 1 - Pesada)"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.categoriaComp, .NomeOriginal = "Categ_comp", .NomeCampoTela = "Categoria"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.usuario, .NomeOriginal = "UsrCad_comp", .NomeCampoTela = "Quem cadastrou"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.usuarioAlteracao, .NomeOriginal = "UsrAlt_comp", .NomeCampoTela = "Quem alterou"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.categoriaMovFin, .NomeOriginal = "CategMovFin_comp", .NomeCampoTela = "Categoria de movimentação financeira"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.CAP, .NomeOriginal = "Cap_Comp", .NomeCampoTela = "CAP"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.CAPEstorno, .NomeOriginal = "CapEstorno_comp", .NomeCampoTela = "CAP estorno"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.CAPTransacaoFinanceira, .NomeOriginal = "CapTransacaoFin_comp", .NomeCampoTela = "CAP transação fin."})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.NCM, .NomeOriginal = "NCM_comp", .NomeCampoTela = "NCM"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.CEST, .NomeOriginal = "CEST_comp", .NomeCampoTela = "CEST"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.aplicacao, .NomeOriginal = "NumApi_comp", .NomeCampoTela = "Aplicação"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.codigoServicoFiscal, .NomeOriginal = "NumCsf_comp", .NomeCampoTela = "Código serviço fiscal"})
        ' GetOriginalFieldName skips this entry, so the original name stored here for controlaFVS
        ' is never returned by it.
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.controlaFVS, .NomeOriginal = "Controlar_comp", .NomeCampoTela = "Controlar FVS (0 - Não, 1 - Sim"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.porcQtdeExcedidaEntrega, .NomeOriginal = "PorcTolEntrega_comp", .NomeCampoTela = "Qtde. excedida entrega(%)"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.porcPrecoExcedidoEntrega, .NomeOriginal = "PorcTotPrecoUnit_comp", .NomeCampoTela = "Preço excedido entrega(%)"})
        configsComposicoesModelo.Add(New ConfigComposicoesModelo With {.NomeNormalizado = ColumnNamesComposicao.porcPrecoReduzidoEntrega, .NomeOriginal = "PorcTotPrecoUnitReducao_comp", .NomeCampoTela = "Preço reduzido entrega(%)"})
    End Sub

    ''' <summary>
    ''' The setters write the backing field _&lt;name&gt; directly rather than going through these
    ''' accessors, so a property whose name no longer matches its constant can no longer be set by
    ''' column name.
    ''' </summary>
    Public Property codigo() As String
    Public Property descricao() As String
    Public Property unidade() As String
    Public Property status() As Byte?
    Public Property statusConfirmacao() As Byte?
    ''' <summary>
    ''' Unlike the other numeric members this one is not nullable, so GetConvertedValue converts it
    ''' with the plain ChangeType branch.
    ''' </summary>
    Public Property producaoDeEquipe() As Double
    Public Property tipoCusto() As String
    Public Property tipoComposicao As Byte?
    Public Property categoriaComp As String
    Public Property usuario As String
    Public Property usuarioAlteracao As String
    Public Property categoriaMovFin As String
    Public Property CAP As String
    Public Property CAPEstorno As String
    Public Property CAPTransacaoFinanceira As String
    Public Property NCM As String
    Public Property CEST As String
    Public Property aplicacao As Short?
    Public Property codigoServicoFiscal As Integer?
    Public Property controlaFVS As Boolean?
    ''' <summary>
    ''' validado and alterado have no config entry, so setting them by name changes the field but
    ''' stores no flag, and alterar("validado") throws because Find returns Nothing.
    ''' </summary>
    Public Property validado As Boolean
    Public Property alterado As Boolean
    Public Property dataCadastro As Date?

    Public Property porcQtdeExcedidaEntrega As Double?
    Public Property porcPrecoExcedidoEntrega As Double?
    Public Property porcPrecoReduzidoEntrega As Double?

    ''' <summary>
    ''' Returns the NomeOriginal for a normalized name, or Nothing when the name is unknown or is in
    ''' fieldsNoCheck, which holds only controlaFVS.
    ''' </summary>
    Public Function GetOriginalFieldName([field] As String) As String
        Dim fieldsNoCheck As New List(Of String)(New String() {"controlaFVS"})
        Try
            Return (From x In configsComposicoesModelo Where x.NomeNormalizado = [field] And Not fieldsNoCheck.Contains(x.NomeNormalizado) Select x.NomeOriginal).FirstOrDefault()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the screen label for a normalized name, or Nothing when no entry matches; unlike
    ''' GetOriginalFieldName, no names are excluded.
    ''' </summary>
    Public Function GetNomeCampoTela([field] As String) As String
        Try
            Return (From x In configsComposicoesModelo Where x.NomeNormalizado = [field] Select x.NomeCampoTela).FirstOrDefault()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up the private instance field "_" plus columnName, ignoring case, so "codigo" finds
    ''' _codigo; an unknown name yields Nothing, and the callers' SetValue then throws a
    ''' NullReferenceException that they rethrow.
    ''' </summary>
    Private Function GetFieldInfo(columnName As String) As FieldInfo
        Try
            Return Me.[GetType]().GetField("_" & columnName, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.NonPublic)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True only for Nullable(Of T) types such as Byte? or Date?, which GetConvertedValue must
    ''' unwrap because Convert.ChangeType cannot target a Nullable type.
    ''' </summary>
    Private Function IsNullableType(myType As Type) As Boolean
        Return myType.IsGenericType AndAlso myType.GetGenericTypeDefinition() Is GetType(Nullable(Of))
    End Function

    ''' <summary>
    ''' Writes one column by name, then stores alterar on that column's config entry.
    ''' </summary>
    Public Sub SetValueColumn(columnName As String, value As Object, Optional alterar As Boolean = False, Optional defaultValue As Object = Nothing)
        Try
            Dim campo As FieldInfo = GetFieldInfo(columnName)
            ' defaultValue replaces only a Nothing value; a blank string still clears the field
            ' below.
            If IsNothing(value) AndAlso Not IsNothing(defaultValue) Then
                value = defaultValue
            End If
            ' Nothing, empty and whitespace-only values all clear the field, so "  " leaves status
            ' as Nothing.
            If IsNothing(value) OrElse value.ToString().Trim() = "" Then
                campo.SetValue(Me, Nothing)
            Else
                ' The Boolean result is not checked here; when conversion fails, value keeps its
                ' original type and is passed to SetValue as is.
                GetConvertedValue(value, campo)
                campo.SetValue(Me, value)
            End If
            ' The flag is stored even when the value was cleared; for validado and alterado
            ' FindIndex returns -1 and no flag is kept.
            Dim confignotSetIndex = configsComposicoesModelo.FindIndex(Function(p) p.NomeNormalizado = columnName)
            If confignotSetIndex <> -1 Then
                configsComposicoesModelo.Item(confignotSetIndex).Alterar = alterar
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works like SetValueColumn but reports conversion failures: it returns columnName when a
    ''' value marked for change cannot be converted, and "" otherwise, so a caller can collect
    ''' failing columns.
    ''' </summary>
    Public Function SetValueColumnFromRS(columnName As String, value As Object, Optional alterar As Boolean = False) As String
        Try
            Dim campo As FieldInfo = GetFieldInfo(columnName)

            ' ToString is called on value, so it must not be Nothing; DBNull.Value gives "" and
            ' therefore clears the field.
            If value.ToString().Trim() = "" Then
                campo.SetValue(Me, Nothing)
            ElseIf Not GetConvertedValue(value, campo) Then
                If alterar Then
                    Return columnName
                End If
            Else
                campo.SetValue(Me, value)
            End If

            Dim confignotSetIndex = configsComposicoesModelo.FindIndex(Function(p) p.NomeNormalizado = columnName)
            If confignotSetIndex <> -1 Then
                configsComposicoesModelo.Item(confignotSetIndex).Alterar = alterar
            End If
            Return ""
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Converts value in place to the field's type and returns False instead of throwing; for
    ''' example, "300" for the Byte? status overflows and gives False.
    ''' </summary>
    Public Function GetConvertedValue(ByRef value As Object, campo As FieldInfo) As Boolean
        Try
            If IsNullableType(campo.FieldType) Then
                ' Numeric input for a Boolean? field must be 0 or 1 after CInt, so "2" for
                ' controlaFVS returns False while "1" passes and becomes True; non-numeric text
                ' such as "True" skips this check.
                If Nullable.GetUnderlyingType(campo.FieldType) = GetType(Boolean) AndAlso Not TypeOf value Is Boolean AndAlso IsNumeric(value) AndAlso Not (New Integer() {0, 1}).Contains(CInt(value)) Then
                    Return False
                End If

                ' Numeric input is first turned into a Double, then converted to the underlying
                ' type, so "1" becomes a Byte?, Short? or Integer? value; non-numeric input such
                ' as a date string goes to ChangeType unchanged.
                value = Convert.ChangeType(If(IsNumeric(value), CDbl(value), value), Nullable.GetUnderlyingType(campo.FieldType))
            Else
                ' Non-nullable targets, the String members and producaoDeEquipe, are converted
                ' directly.
                value = Convert.ChangeType(value, campo.FieldType)
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the Alterar flag last stored by a setter for fieldName; an unknown name makes Find
    ''' return Nothing, and the property access then throws.
    ''' </summary>
    Public Function alterar(fieldName As String) As Boolean
        Try
            Return configsComposicoesModelo.Find(Function(x) x.NomeNormalizado = fieldName).Alterar
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
