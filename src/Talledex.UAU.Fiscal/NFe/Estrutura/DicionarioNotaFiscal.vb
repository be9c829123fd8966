' Fills the public properties of an NFe tag object, by reflection, with formatted values from the
' current record of an ADO Recordset, following per-tag mappings registered beforehand. One shared
' instance, built lazily by GetInstanceDicionarioNFe, holds the list of tags and a
' character-substitution table. Each tag maps property names to source columns and type codes
' through AddDicionario, and callers can flag a tag as loaded through the default indexer.
' CarregarCamposDaTagNFeComDadosDoSistema then walks the target's properties and copies the
' matching fields. Several members read the shared field DicionarioSistema instead of Me, so they
' only work while that instance exists.
Imports UAUADODB
Imports System.Reflection
Imports System.Text
Imports Talledex.UAU.Fiscal.Utilitarios.NFUtilitarios

Namespace NFe.Estrutura

  <System.Runtime.InteropServices.ComVisible(False)>
  Public Class DicionarioNotaFiscal
    Implements IDisposable

    ''' <summary>
    ''' One field mapping. ParametroValidacao is read according to TipoColunaNFe: a number of
    ''' decimals for "V", a numeric limit for "M" or "U", and a date format string for "D".
    ''' </summary>
    Private Class ItemDicionarioTag
      Public Property ColunaTabela As String
      Public Property TipoColunaNFe As Char
      Public Property TagObrigatoria As Boolean
      Public Property ParametroValidacao As [Object]
    End Class

    ''' <summary>
    ''' Groups the field mappings of one tag. CarregouDicionario is only changed through the default
    ''' indexer of the outer class.
    ''' </summary>
    Private Class DicionarioTag
      Private NomeTagValue As String

      Public ReadOnly Property NomeTag() As String
        Get
          Return NomeTagValue
        End Get
      End Property

      ''' <summary>
      ''' Keys are matched against reflected property names with the default comparer, so they are
      ''' case-sensitive, unlike tag names.
      ''' </summary>
      Public DicionarioNFE As New Dictionary(Of String, ItemDicionarioTag)
      Public Property CarregouDicionario As Boolean = False

      Public Sub New(Tag As String)
        NomeTagValue = Tag
      End Sub
    End Class

#Region "Atributos privados"

    Private Shared DicionarioSistema As DicionarioNotaFiscal
    Private ListaDicionario As List(Of DicionarioTag)

#End Region

    ''' <summary>
    ''' Searches the tag list by name, ignoring case, and appends an empty tag when none matches, so
    ''' the lookup always returns a tag and may grow the list as a side effect.
    ''' </summary>
    Private Function BuscaTag(NomeTag As String) As DicionarioTag
      Try
        For Each item As DicionarioTag In ListaDicionario
          If item.NomeTag.ToLower() = NomeTag.ToLower() Then
            Return item
          End If
        Next

        'caso nao encontre cria uma nova tag
        Dim TagNovaInstancia As New DicionarioTag(NomeTag)
        ListaDicionario.Add(TagNovaInstancia)

        ' The last element is the tag appended just above.
        Return ListaDicionario(ListaDicionario.Count - 1)
      Catch ex As Exception
        Throw
      End Try
    End Function

    ''' <summary>
    ''' On an unknown name BuscaTag would first add the tag, which Remove then drops again, leaving
    ''' the list unchanged.
    ''' </summary>
    Private Sub RemoverTag(NomeTag As String)
      Try
        Dim TagBuscada As DicionarioTag = BuscaTag(NomeTag)
        ListaDicionario.Remove(TagBuscada)
      Catch ex As Exception
        Throw
      End Try
    End Sub

    ''' <summary>
    ''' Uses the same case-insensitive match as BuscaTag but never adds a tag, so callers use it
    ''' before BuscaTag to avoid creating tags.
    ''' </summary>
    Private Function ExisteTag(NomeTag As String) As Boolean
      Try
        For Each item As DicionarioTag In ListaDicionario
          If item.NomeTag.ToLower() = NomeTag.ToLower() Then
            Return True
          End If
        Next
        Return False
      Catch ex As Exception
        Throw
      End Try
    End Function

    Public Property DicCaracter As Dictionary(Of Char, Char)

    Private Sub New()
      Try
        ListaDicionario = New List(Of DicionarioTag)
      Catch ex As Exception
        Throw
      End Try
    End Sub

    ''' <summary>
    ''' Called once, when the shared instance is created. The five XML-reserved characters map to
    ''' "&amp;", and the symbols below map to a space. The table applies only to "T" fields.
    ''' </summary>
    Private Sub CarregarDicionarioCaracteresEspeciais()
      With DicionarioSistema
        .DicCaracter = New Dictionary(Of Char, Char)

        .DicCaracter.Add("<"c, "&"c)
        .DicCaracter.Add(">"c, "&"c)
        .DicCaracter.Add("&"c, "&"c)
        .DicCaracter.Add(""""c, "&"c)
        .DicCaracter.Add("'"c, "&"c)

        .DicCaracter.Add("ª"c, " "c)
        .DicCaracter.Add("º"c, " "c)
        .DicCaracter.Add("¹"c, " "c)
        .DicCaracter.Add("²"c, " "c)
        .DicCaracter.Add("³"c, " "c)
        .DicCaracter.Add("£"c, " "c)
        .DicCaracter.Add("¢"c, " "c)
        .DicCaracter.Add("¬"c, " "c)
        .DicCaracter.Add("§"c, " "c)
      End With

    End Sub

    ''' <summary>
    ''' Creates the tag on first use. For a field name already registered under the tag, the call is
    ''' ignored: registering "xNome" twice with different columns keeps the first column.
    ''' </summary>
    Public Sub AddDicionario(NomeTagNFe As String, TipoValor As Char, NomeCampoNFe As String, NomeCampoUAU As String, Optional ColunaDeveAparecerSeVazia As Boolean = False, Optional ParametroTipo As [Object] = Nothing)
      Dim Tag As DicionarioTag = BuscaTag(NomeTagNFe)
      If Not Tag.DicionarioNFE.ContainsKey(NomeCampoNFe) Then
        Dim novaColuna As New ItemDicionarioTag
        novaColuna.ColunaTabela = NomeCampoUAU
        novaColuna.TipoColunaNFe = TipoValor
        novaColuna.TagObrigatoria = ColunaDeveAparecerSeVazia
        novaColuna.ParametroValidacao = ParametroTipo
        Tag.DicionarioNFE.Add(NomeCampoNFe, novaColuna)
      End If
    End Sub

    Public Sub RemoverDicionario(NomeTagNFe As String)

      If DicionarioSistema.ExisteTag(NomeTagNFe) Then
        DicionarioSistema.RemoverTag(NomeTagNFe)
      End If

    End Sub


    ''' <summary>
    ''' The getter returns False for unknown tags. The setter ignores unknown tags instead of
    ''' creating them.
    ''' </summary>
    Default Public Property DicionarioTagConcluido(NomeTag As String) As Boolean
      Get
        If DicionarioSistema.ExisteTag(NomeTag) Then
          Return DicionarioSistema.BuscaTag(NomeTag).CarregouDicionario
        Else
          Return False
        End If
      End Get
      Set(value As Boolean)
        If DicionarioSistema.ExisteTag(NomeTag) Then
          DicionarioSistema.BuscaTag(NomeTag).CarregouDicionario = value
        End If
      End Set
    End Property


    ''' <summary>
    ''' Returns True when at least one property was written, meaning it converted or its mapping is
    ''' mandatory. Returns False for an unregistered tag or when nothing was written. Properties
    ''' without a mapping are left untouched.
    ''' </summary>
    Public Function CarregarCamposDaTagNFeComDadosDoSistema(NomeTag As String, ByRef TagNFeCarregar As [Object], Consulta As Recordset) As Boolean
      Try
        Dim ValorFormatado As [Object] = ""
        Dim FezConversao As Boolean, TemValor As Boolean = False, TemAlgumaTagObrigatoriaNoDic As Boolean = False
        Dim PropriedadeSpecified As PropertyInfo
        Dim TamanhoNumericoPadrao As Integer = 2, TamanhoMaximoConvertido As Integer = -1, TamanhoMaximoConvertidoOutroFormatoDataSexo As Integer = -1, FormatoData As String = "yyyy-MM-dd"

        If Not DicionarioSistema.ExisteTag(NomeTag) Then
          Return False
        End If

        Dim tagDicionario As DicionarioTag = DicionarioSistema.BuscaTag(NomeTag)
        For Each item As PropertyInfo In TagNFeCarregar.[GetType]().GetProperties()
          If tagDicionario.DicionarioNFE.ContainsKey(item.Name) Then

            ' The limits and format are reset for each field so that a parameter from one field
            ' does not carry over to the next.
            TamanhoMaximoConvertido = -1
            TamanhoMaximoConvertidoOutroFormatoDataSexo = -1
            TamanhoNumericoPadrao = 2
            FormatoData = "yyyy-MM-dd"

            ' For "V", "M" and "U", a non-numeric parameter is ignored and the default kept. For
            ' "D", a null or empty parameter leaves the "yyyy-MM-dd" format.
            Select Case tagDicionario.DicionarioNFE(item.Name).TipoColunaNFe

              Case "V"c
                If IsNumeric(tagDicionario.DicionarioNFE(item.Name).ParametroValidacao) Then
                  TamanhoNumericoPadrao = CInt(tagDicionario.DicionarioNFE(item.Name).ParametroValidacao)
                End If

              Case "M"c
                If IsNumeric(tagDicionario.DicionarioNFE(item.Name).ParametroValidacao) Then
                  TamanhoMaximoConvertido = CInt(tagDicionario.DicionarioNFE(item.Name).ParametroValidacao)
                End If

              Case "U"c
                If IsNumeric(tagDicionario.DicionarioNFE(item.Name).ParametroValidacao) Then
                  TamanhoMaximoConvertidoOutroFormatoDataSexo = CInt(tagDicionario.DicionarioNFE(item.Name).ParametroValidacao)
                End If

              Case "D"c
                If tagDicionario.DicionarioNFE(item.Name).ParametroValidacao IsNot Nothing AndAlso Not String.IsNullOrEmpty(CStr(tagDicionario.DicionarioNFE(item.Name).ParametroValidacao)) Then
                  FormatoData = CStr(tagDicionario.DicionarioNFE(item.Name).ParametroValidacao)
                End If

            End Select

            ' Reads the mapped column of the record the Recordset currently points to. The Boolean
            ' result tells whether a formatted value was placed in ValorFormatado.
            FezConversao = FormatarValorNFe(CType(Consulta, _Recordset).Fields(tagDicionario.DicionarioNFE(item.Name).ColunaTabela).Value, tagDicionario.DicionarioNFE(item.Name).TipoColunaNFe, ValorFormatado, item.PropertyType, False, TamanhoNumericoPadrao, TamanhoMaximoConvertido, TamanhoMaximoConvertidoOutroFormatoDataSexo, FormatoData)
            TemValor = TemValor Or FezConversao

            ' A mandatory field is written even when conversion reported no value.
            If FezConversao Or tagDicionario.DicionarioNFE(item.Name).TagObrigatoria Then
              TemAlgumaTagObrigatoriaNoDic = True

              ' Only text fields go through the character substitution.
              If tagDicionario.DicionarioNFE(item.Name).TipoColunaNFe = "T" Then
                ValorFormatado = ValidaValorStringNFe(item, CStr(ValorFormatado))
              End If

              'Captura o valor a passar
              Dim VALOR_A_PASSAR As Object = ValorFormatado

              ' Numeric values for enum-typed properties are converted to the enum first, because
              ' reflection will not assign a plain number to an enum property. For example, 1
              ' becomes the member whose value is 1.
              If item.PropertyType.IsEnum AndAlso IsNumeric(ValorFormatado) Then
                VALOR_A_PASSAR = [Enum].ToObject(item.PropertyType, CInt(ValorFormatado))
              End If

              item.SetValue(TagNFeCarregar, VALOR_A_PASSAR, Nothing)

              ' A companion Boolean property named with the suffix "Specified", if the type has
              ' one, is set to True to mark the value as present.
              PropriedadeSpecified = TagNFeCarregar.[GetType]().GetProperty(item.Name & "Specified")

              If PropriedadeSpecified IsNot Nothing Then
                PropriedadeSpecified.SetValue(TagNFeCarregar, True, Nothing)
              End If

            End If

          End If
        Next

        Return TemAlgumaTagObrigatoriaNoDic
      Catch ex As Exception
        Throw
      End Try
    End Function

    ''' <summary>
    ''' Builds the result one character at a time: a character in the table is replaced, e.g. "1ª"
    ''' becomes "1 ", and any other character goes through a UTF-8 encode/decode round trip. Any
    ''' exception returns the input unchanged.
    ''' </summary>
    Private Function ValidaValorStringNFe(Propriedade As PropertyInfo, Valor As String) As String
      Try
        Dim ValorRetorno As String = ""
        For z As Integer = 0 To Valor.Length - 1
          If DicionarioSistema.DicCaracter.ContainsKey(Valor.Chars(z)) Then
            ValorRetorno += CStr(DicionarioSistema.DicCaracter(Valor.Chars(z)))
          Else
            ValorRetorno += System.Text.Encoding.UTF8.GetString(Encoding.UTF8.GetBytes(CStr(Valor.Chars(z))))
          End If
        Next

        Return ValorRetorno
      Catch

        Return Valor

      End Try
    End Function

    ''' <summary>
    ''' Creates the shared instance on first call, along with its character table. Later calls
    ''' return the same object.
    ''' </summary>
    Public Shared Function GetInstanceDicionarioNFe() As DicionarioNotaFiscal
      Try
        If DicionarioSistema Is Nothing Then
          DicionarioSistema = New DicionarioNotaFiscal

          DicionarioSistema.CarregarDicionarioCaracteresEspeciais()
        End If

        Return DicionarioSistema
      Catch ex As Exception
        Throw
      End Try
    End Function

    ''' <summary>
    ''' After this call, the next GetInstanceDicionarioNFe builds a fresh, empty tag list.
    ''' References obtained earlier still point to the old object.
    ''' </summary>
    Public Shared Sub DiposeInstanceDicionarioNFe()
      If DicionarioSistema IsNot Nothing Then
        DicionarioSistema.Dispose(True)
        DicionarioSistema = Nothing
      End If
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean

    ''' <summary>
    ''' Only records the disposed state. No mappings are cleared here.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
      If Not Me.disposedValue Then
      End If
      Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
      ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
      Dispose(True)
      GC.SuppressFinalize(Me)
    End Sub
#End Region

  End Class

End Namespace
