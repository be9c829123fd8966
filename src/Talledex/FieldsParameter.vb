' Describes each public property of type T as a column: its database name and its list of code and
' description pairs, which it converts both ways. CreateInstance builds one descriptor per
' property and is the only way to create one. The constructor reads the property's attributes once
' and keeps them, so later lookups use the stored arrays. NameField falls back to the property
' name when no FieldsAttribute is present.
Imports System.Reflection


Friend Class FieldsParameter

#Region "Variáveis"

    Private AtributoField As FieldsAttribute
    Private AtributosValue() As ValuesAttribute

#End Region

#Region "Construtor"
    Public Shared Function CreateInstance(Of T)() As List(Of FieldsParameter)

        Dim FinListaDevolver As New List(Of FieldsParameter)

        Dim FinLista() As PropertyInfo = GetType(T).GetProperties

        ' Checked once per type, and the same flag is given to every descriptor in the list.
        Dim FinEInfo As Boolean = GetType(T).IsSubclassOf(GetType(Talledex.UAU.DAL.Info))

        For Each itemProp As PropertyInfo In FinLista

            FinListaDevolver.Add(New FieldsParameter(itemProp, FinEInfo))

        Next

        Return FinListaDevolver

    End Function

    Private Sub New(pProp As PropertyInfo, pEInfo As Boolean)

        _Propriedade = pProp

        AtributoField = FieldsHelpers.GetAttribute(Of FieldsAttribute)(pProp)

        AtributosValue = Values.GetAttributes(Of ValuesAttribute)(pProp)

        _EInfo = pEInfo

    End Sub

#End Region

#Region "Propriedades"

    Private _Propriedade As PropertyInfo
    Public ReadOnly Property Propriedade As PropertyInfo
        Get
            Return _Propriedade
        End Get
    End Property

    Public ReadOnly Property Name As String
        Get
            Return Propriedade.Name
        End Get
    End Property

    Public ReadOnly Property NameField As String
        Get
            ' With no FieldsAttribute, property Valor maps to column Valor.
            If AtributoField Is Nothing Then
                Return Name
            Else
                Return AtributoField.FieldName
            End If
        End Get
    End Property

    Public ReadOnly Property UsaValues As Boolean
        Get
            ' No ValuesAttribute leaves a null or empty array, so both lookup methods give their
            ' no-match result.
            If AtributosValue Is Nothing OrElse AtributosValue.Length = 0 Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    Private _EInfo As Boolean
    Public ReadOnly Property EInfo As Boolean
        Get
            Return _EInfo
        End Get
    End Property

#End Region

#Region "Métodos"

    Public Function GetDescriptionValues(valor As Integer) As String

        Dim FinDescricao As String = String.Empty

        If UsaValues Then

            ' If two attributes share a code, the first one in the array wins. An unknown code
            ' returns String.Empty.
            Dim FinAttrValues As ValuesAttribute = (From val In AtributosValue Where val.Codigo = valor).FirstOrDefault

            If FinAttrValues IsNot Nothing Then

                FinDescricao = FinAttrValues.Descricao

            End If

        End If

        Return FinDescricao

    End Function

    Public Function GetCodigoValues(valor As String) As Integer

        ' A null or empty text is never looked up. Like an unmatched text, it yields
        ' Integer.MinValue, which callers must treat as not found.
        If UsaValues AndAlso Not String.IsNullOrEmpty(valor) Then

            Dim FinAttrValues As ValuesAttribute = (From val In AtributosValue Where val.Descricao = valor).FirstOrDefault

            If FinAttrValues Is Nothing Then

                Return Integer.MinValue

            Else

                Return FinAttrValues.Codigo

            End If

        Else

            Return Integer.MinValue

        End If

    End Function

#End Region

End Class
