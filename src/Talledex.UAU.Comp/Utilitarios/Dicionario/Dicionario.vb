' Fills event objects from registered tag mappings by reflection. Callers first register tags,
' property-to-column items, query methods and formatters through the tag manager.
' CarregarDadosEvento then calls CarregarCamposDaTag, which reads the current record for each
' mapped property and converts it by column type. Complex, list and choice columns are built by
' recursing into CarregarCamposDaTag with a new instance. PreenchePropriedade sets each value
' along with its matching Specified flag. Per-property failures collect in reportError and are
' raised together as one PropertyOnLoadErrorException.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Comp.Utilitarios.Dicionario.EnumDicionario
Namespace Utilitarios.Dicionario
Public MustInherit Class Dicionario
    Implements IDisposable

    ''' <summary>
    ''' Shared by all instances; DiposeInstance disposes it and sets it back to Nothing.
    ''' </summary>
    Private Shared DicionarioSistema As Dicionario

    ''' <summary>
    ''' Holds the registered tags keyed by tag name and origin class, with their items, formatters
    ''' and query methods.
    ''' </summary>
    Private tagManager As New Item.TagManager
    ''' <summary>
    ''' Supplies the current record for each tag and steps through records when lists are built.
    ''' </summary>
    Private recordManager As New Item.RecordManager
    ''' <summary>
    ''' Collects one text block per failed property during a load; CarregarDadosEvento replaces it
    ''' at the start of each load.
    ''' </summary>
    Private reportError As New StringBuilder

    ''' <summary>
    ''' Used only to escape Texto column values.
    ''' </summary>
    Private _EscapeXML As New Item.ESocialEscapeXML

#Region "Funções Privadas"

    ''' <summary>
    ''' The caller must already have checked that the tag's dictionary has an entry for this
    ''' property's name. For a Choice item with no ClasseChoice, and for column types without a
    ''' conversion below, the code falls through to the final Return valor.
    ''' </summary>
    Private Function RetornaValorPropriedade(propriedade As Reflection.PropertyInfo, tag As Item.Tag) As Object

        Try

            Dim valor As New Object
            Dim itemTag As Item.ItemTag = tag.Dicionario(propriedade.Name)

            Select Case itemTag.TipoColuna

                Case EnumDicionario.EnTipoColuna.TipoComplexo

                    ' A nested object is kept only if at least one of its Specified flags ended up
                    ' True; otherwise the property stays unset.
                    valor = RetornaValorPropriedadeRecursivamente(propriedade)

                    If ValidaValoresTipoComplexos(valor) Then
                        Return valor
                    Else
                        Return Nothing
                    End If

                Case EnumDicionario.EnTipoColuna.Lista

                    Return RetornaListagem(propriedade)

                Case EnumDicionario.EnTipoColuna.Choice

                    If Not IsNothing(itemTag.ClasseChoice) Then

                        ' For a choice, the instance is made from ClasseChoice and loaded from
                        ' TagChoice rather than from the property's own name.
                        Return RetornaValorPropriedadeRecursivamente(propriedade, itemTag.ClasseChoice, itemTag.TagChoice)

                    End If

                Case Else

                    valor = recordManager.GetValueItem(tag, itemTag)

                    ' Nothing, DBNull or an empty string returns Nothing, so PreenchePropriedade
                    ' leaves the property and its Specified flag untouched.
                    If IsNothing(valor) OrElse
                        TypeOf (valor) Is DBNull OrElse
                        String.IsNullOrEmpty(valor) Then

                        Return Nothing

                    Else

                        ' Formatters run before conversion, so each conversion below sees the
                        ' formatted value.
                        valor = FormataValorPropriedade(itemTag, valor)

                        Select Case itemTag.TipoColuna

                            Case EnTipoColuna.SByte

                                Return Convert.ToSByte(valor)

                            Case EnTipoColuna.Data
                                ' Only a string is converted; a value that is already a Date falls
                                ' through and is returned unchanged.
                                If TypeOf valor Is String Then

                                    Return CType(valor, Date)

                                End If

                            Case EnTipoColuna.DataHora
                                ' An empty string produced by the formatters skips the conversion
                                ' and is returned as is.
                                If Not valor.Equals(String.Empty) Then
                                    Return Convert.ToDateTime(valor)
                                End If

                            Case EnTipoColuna.Decimo

                                If itemTag.CasasDecimais > 0 Then
                                    Return UtilDicionario.UtilDicionario.FormataCasasDecimais(CType(valor, Decimal), itemTag.CasasDecimais)
                                Else
                                    Return Convert.ToDecimal(valor)
                                End If

                            Case EnTipoColuna.Inteiro

                                Return CType(valor, Integer)

                            Case EnTipoColuna.Texto

                                Return _EscapeXML.Escape(valor.ToString)

                            Case EnTipoColuna.NonNegativeInteger

                                Return UtilDicionario.UtilDicionario.FormataValoresNonNegativeInteger(valor)

                            Case EnTipoColuna.Uint32

                                Return Convert.ToUInt32(valor)

                            Case EnTipoColuna.ULong

                                Return Convert.ToUInt64(valor)

                            Case EnTipoColuna.Byte

                                Return Convert.ToByte(valor)

                            Case EnTipoColuna.Objeto

                                ' Dispatch is on the runtime type name. For example, an Int32 of
                                ' -1 makes Convert.ToUInt32 throw OverflowException, which
                                ' CarregarCamposDaTag records as a property error. Any type other
                                ' than String or Int32 returns Nothing.
                                Select Case valor.GetType().Name.ToUpper()

                                    Case UCase("String")

                                        Return Convert.ToString(valor)

                                    Case UCase("Int32")

                                        Return Convert.ToUInt32(valor)

                                    Case Else

                                        Return Nothing

                                End Select

                        End Select

                    End If

            End Select

            Return valor

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' The property type must be a generic list with a parameterless constructor. The tag is looked
    ''' up by the property name and the list's item class. When the tag has a parent, its data is
    ''' reloaded first. Each record becomes one item through CarregarCamposDaTag. An empty result
    ''' returns Nothing, so the property stays unset.
    ''' </summary>
    Private Function RetornaListagem(propriedade As Reflection.PropertyInfo) As Object

        Dim objetoEvento As Object = Activator.CreateInstance(propriedade.PropertyType)
        Dim tagRoot As Item.Tag = tagManager.BuscaTag(propriedade.Name, RetornaNomeClasseOrigem(objetoEvento))
        Dim TypeItemLista As Type = objetoEvento.GetType().GetGenericArguments()(0)

        If Not IsNothing(tagRoot.TagPai) Then recordManager.RecarregarDados(tagRoot, tagManager)
        While recordManager.PossuiRegistro(tagRoot, tagManager)

            Dim valor = RetornaValorPropriedadeRecursivamente(propriedade, TypeItemLista)

            If ValidaValoresTipoComplexos(valor) Then
                ' Add is bound at run time on the list instance.
                objetoEvento.Add(valor)
            End If

            ' Advances the record that PossuiRegistro tests, so the loop ends when the tag's
            ' records run out.
            recordManager.ProximoRegistro(tagRoot)

        End While

        If objetoEvento.Count > 0 Then
            Return objetoEvento
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Makes an instance of the given item type and loads it under the property's own tag name;
    ''' list building uses this.
    ''' </summary>
    Private Function RetornaValorPropriedadeRecursivamente(propriedade As Reflection.PropertyInfo, typeParametro As Type) As Object

        Try

            Dim valor As New Object
            Dim objetoEvento As New Object

            Dim nomePropriedadeOrigem = propriedade.Name

            objetoEvento = Activator.CreateInstance(typeParametro)

            Return CarregarCamposDaTag(nomePropriedadeOrigem, objetoEvento)

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Makes an instance of the property's own declared type and loads it under the property name;
    ''' complex columns use this.
    ''' </summary>
    Private Function RetornaValorPropriedadeRecursivamente(propriedade As Reflection.PropertyInfo) As Object

        Try

            Dim valor As New Object
            Dim objetoEvento As New Object

            Dim typePropriedade = propriedade.PropertyType
            Dim nomePropriedadeOrigem = propriedade.Name

            objetoEvento = Activator.CreateInstance(typePropriedade)

            Return CarregarCamposDaTag(nomePropriedadeOrigem, objetoEvento)

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Makes an instance of the given type and loads it from the separately named choice tag.
    ''' </summary>
    Private Function RetornaValorPropriedadeRecursivamente(propriedade As Reflection.PropertyInfo, typeParametro As Type, nomeTagChoice As String) As Object

        Try

            Dim valor As New Object
            Dim objetoEvento As New Object

            objetoEvento = Activator.CreateInstance(typeParametro)

            Return CarregarCamposDaTag(nomeTagChoice, objetoEvento)

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Formatters run in registration order, and each receives the previous one's output. With no
    ''' formatters the value passes through unchanged.
    ''' </summary>
    Private Function FormataValorPropriedade(ItemTag As Item.ItemTag, valor As Object) As Object

        Try

            With ItemTag

                If Not .Formatadores Is Nothing Then

                    For Each item As Item.Formatador In .Formatadores

                        valor = item.RetornaValorFormatado(valor)

                    Next

                End If

            End With

            Return valor

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' A Nothing value leaves both the property and its flag alone. Otherwise the value is set, and
    ''' a sibling property named "&lt;Name&gt;Specified", if present, is set to True. XmlSerializer
    ''' reads that convention to decide whether to emit optional members.
    ''' </summary>
    Private Sub PreenchePropriedade(ByRef propriedade As Reflection.PropertyInfo, ByRef objetoAPreencher As Object, ByRef valor As Object)

        Try

            If Not IsNothing(valor) Then

                propriedade.SetValue(objetoAPreencher, valor, Nothing)

                Dim propriedadeSpecifield As Reflection.PropertyInfo = objetoAPreencher.GetType.GetProperty(propriedade.Name & "Specified")
                If Not propriedadeSpecifield Is Nothing Then
                    propriedadeSpecifield.SetValue(objetoAPreencher, True, Nothing)
                End If

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' This name is the origin-class key used in tag lookups. For example, a List(Of Foo) gives
    ''' "Foo", so list tags are registered under the item class rather than the list type.
    ''' </summary>
    Private Function RetornaNomeClasseOrigem(objetoEvento As Object) As String

        Try

            If objetoEvento.GetType.IsGenericType AndAlso
                objetoEvento.GetType.GetGenericTypeDefinition() = GetType(List(Of )) Then

                Return CStr(objetoEvento.GetType.GetGenericArguments()(0).Name)

            End If

            Return CStr(objetoEvento.GetType.Name)

        Catch ex As Exception

            Throw

        End Try

    End Function

    Private Sub MensagemErro(nomePropriedade As String, nomeClasse As String, erroEx As String, valor As Object, tipoPropriedade As String)
        ' Recreates the builder if it is Nothing, so messages can still be appended outside
        ' CarregarDadosEvento.
        If IsNothing(reportError) Then reportError = New StringBuilder
        With reportError
            .AppendLine("---------------------------------------------------------------------------")
            .AppendLine(String.Format("Propriedade :  {0}", nomePropriedade))
            .AppendLine(String.Format("Classe      : {0}", nomeClasse))
            .AppendLine(String.Format("Tipo        : {0}", tipoPropriedade))
            .AppendLine(String.Format("Valor       : {0}", valor))
            .AppendLine(String.Format("Mensagem:   : {0}", erroEx))
            .AppendLine("---------------------------------------------------------------------------")
        End With
    End Sub

    ''' <summary>
    ''' Returns True as soon as any property whose name contains "Specified" reads True. Filled
    ''' properties that have no Specified companion don't count, so an object with only those
    ''' properties filled is treated as empty.
    ''' </summary>
    Private Function ValidaValoresTipoComplexos(objetoEvento As Object) As Boolean

        Try

            If IsNothing(objetoEvento) Then
                Return False
            End If

            For Each propriedade In objetoEvento.GetType.GetProperties

                If propriedade.Name.Contains("Specified") Then
                    If propriedade.GetValue(objetoEvento, Nothing) Then
                        Return True
                    End If
                End If

            Next

            Return False

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

    Sub DefineMetodoConsulta(nomeTag As String, classeOrigem As String, Instancia As Object, metodo As String, ParamArray parametros() As Object)
        ' An empty ParamArray is turned into Nothing, so the tag manager gets Nothing for "no
        ' parameters", the same as the other overload's default.
        If parametros IsNot Nothing AndAlso parametros.Length = 0 Then parametros = Nothing
        tagManager.DefineMetodoConsulta(nomeTag, classeOrigem, Instancia, metodo, parametros)
    End Sub

    ''' <summary>
    ''' Passes the parent tag, parent origin, search field and position straight to the tag manager,
    ''' with IndexPosicao defaulting to 0.
    ''' </summary>
    Sub DefineMetodoConsulta(nomeTag As String, classeOrigem As String, Instancia As Object, metodo As String,
                             tagPai As String, OrigemPai As String, CampoBusca As String, Optional IndexPosicao As Integer = 0,
                             Optional parametros() As Object = Nothing)
        tagManager.DefineMetodoConsulta(nomeTag, classeOrigem, Instancia, metodo, tagPai, OrigemPai, CampoBusca, IndexPosicao, parametros)
    End Sub

    ''' <summary>
    ''' Registers one property-to-column item. It defaults to a Texto column, hidden when empty,
    ''' with no choice class and 0 decimal places.
    ''' </summary>
    Sub AdicionaDicionario(nomeTag As String, classeOrigem As String, nomePropriedade As String, nomeColunaUAU As String,
                           Optional tipoColuna As EnumDicionario.EnTipoColuna = EnumDicionario.EnTipoColuna.Texto, Optional seVisivelQuandoVazio As Boolean = False,
                           Optional classeChoice As Type = Nothing, Optional tagChoice As String = "", Optional casasDecimais As System.Int32 = 0)

        tagManager.AdicionaItemTag(nomeTag, classeOrigem, nomePropriedade, nomeColunaUAU, tipoColuna,
                                   seVisivelQuandoVazio, classeChoice, tagChoice, casasDecimais)

    End Sub

    ''' <summary>
    ''' Reads and writes the tag's DicionarioCarregado flag. An unknown tag reads False, and writing
    ''' to it has no effect.
    ''' </summary>
    Default Public Property TagConcluida(ByVal nomeTag As String) As Boolean
        Get
            If tagManager.ExisteTag(nomeTag) Then
                Return tagManager.BuscaTag(nomeTag).DicionarioCarregado
            End If
            Return False
        End Get
        Set(ByVal Value As Boolean)
            If tagManager.ExisteTag(nomeTag) Then
                tagManager.BuscaTag(nomeTag).DicionarioCarregado = Value
            End If

        End Set
    End Property

    ''' <summary>
    ''' Same as the single-key indexer, except the lookup also uses the origin class.
    ''' </summary>
    Default Public Property TagConcluida(ByVal nomeTag As String, classeOrigem As String) As Boolean
        Get
            If tagManager.ExisteTag(nomeTag, classeOrigem) Then
                Return tagManager.BuscaTag(nomeTag, classeOrigem).DicionarioCarregado
            End If
            Return False
        End Get
        Set(ByVal Value As Boolean)
            If tagManager.ExisteTag(nomeTag, classeOrigem) Then
                tagManager.BuscaTag(nomeTag, classeOrigem).DicionarioCarregado = Value
            End If

        End Set
    End Property

    Public Sub RemoverTagESocial(nomeTag As String)

        Try

            ' Removing an unknown tag name does nothing.
            If tagManager.ExisteTag(nomeTag) Then tagManager.RemoveTag(nomeTag)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AdicionaFormatoItemTag(nomeTag As String, classeOrigem As String,
                             nomePropriedade As String,
                             ByRef instancia As Object,
                             tipoObjeto As Type, metodo As String,
                             Optional parametros() As Object = Nothing, Optional indexValor As Integer = 0)

        tagManager.AdicionaFormatoItemTag(nomeTag, classeOrigem, nomePropriedade, instancia, tipoObjeto, metodo, parametros, indexValor)

    End Sub

    ''' <summary>
    ''' Returns Nothing when the object is Nothing or when no tag is registered for this name and
    ''' class. With no current record, the object comes back unfilled. Errors inside the property
    ''' loop are recorded and the loop continues. Any other error is wrapped with the last property
    ''' name reached.
    ''' </summary>
    Private Function CarregarCamposDaTag(nomeTag As String, objetoEvento As Object, Optional utilizarConsultaParametro As Boolean = False, Optional ByRef consultaParametro As Recordset = Nothing) As Object

        Dim nomePropriedade As String = String.Empty
        Dim classeOrigem As String = String.Empty

        Try

            Dim tag As New Item.Tag
            Dim valor As New Object

            If IsNothing(objetoEvento) Then Return Nothing

            classeOrigem = RetornaNomeClasseOrigem(objetoEvento)

            If Not tagManager.ExisteTag(nomeTag, classeOrigem) Then Return Nothing

            tag = tagManager.BuscaTag(nomeTag, classeOrigem)
            If recordManager.PossuiRegistro(tag, tagManager) Then

                ' Only properties that have an entry in the tag's dictionary are filled; all
                ' others keep their current values.
                For Each propriedade In objetoEvento.GetType.GetProperties

                    nomePropriedade = propriedade.Name

                    Try

                        If tag.Dicionario.ContainsKey(nomePropriedade) Then

                            ' Cleared first, so a failing read reports no value rather than the
                            ' previous property's.
                            valor = Nothing
                            valor = RetornaValorPropriedade(propriedade, tag)
                            'preenchePropriedade do objetoEvento
                            PreenchePropriedade(propriedade, objetoEvento, valor)

                        End If

                    Catch ex As Exception

                        ' The value reported is the one read before the failure, or Nothing if the
                        ' read itself failed.
                        MensagemErro(nomePropriedade, classeOrigem, ex.Message, valor, propriedade.PropertyType.Name)

                    End Try

                Next

            End If

            Return objetoEvento

        Catch ex As Exception
            Throw New PropertyOnLoadErrorException(nomePropriedade, classeOrigem, ex)
        End Try

    End Function

    ''' <summary>
    ''' Nested list, complex and choice loads share the same reportError, so their failures are
    ''' reported too. objetoEvento is replaced before the check, so the caller keeps the partly
    ''' filled object even when the exception is thrown.
    ''' </summary>
    Sub CarregarDadosEvento(nomeTag As String, ByRef objetoEvento As Object)

        Try
            reportError = New StringBuilder
            objetoEvento = CarregarCamposDaTag(nomeTag, objetoEvento)

            If Not IsNothing(reportError) _
                AndAlso (Not String.IsNullOrEmpty(reportError.ToString) _
                And reportError.Length > 0) Then

                Throw New PropertyOnLoadErrorException(reportError.ToString)

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Sub DiposeInstance()
        ' Acts on the shared instance, not on Me.
        If Not DicionarioSistema Is Nothing Then
            DicionarioSistema.Dispose(True)
            DicionarioSistema = Nothing
        End If
    End Sub

    Private disposedValue As Boolean

    ''' <summary>
    ''' Only sets disposedValue; it releases nothing.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)

        If Not Me.disposedValue Then

        End If

        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
        ' Tells the garbage collector not to call a finalizer for this instance.
        GC.SuppressFinalize(Me)
    End Sub
End Class
End Namespace
