Imports System.ComponentModel
Imports UAUADODB

Namespace UAU.DAL
''' <summary>
''' A single filter on one column. Ordinary operators compare against Value, while BETWEEN uses
''' BetweenBeginValue and BetweenEndValue instead. Each has its own Set method, and IsDirty reports
''' whether a value was changed through a setter. Param exposes the value as an ADODB parameter
''' named for the filter. Conjuction decides how this filter joins the others when more than one is
''' applied. Operator defaults and the naming of parameters belong to the implementing class, so
''' callers should set Operator before the value whenever the comparison is not the default one.
''' </summary>
Public Interface IWhereParameter

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the value to be compared with the column.
    ''' </summary>
    ''' <value>Value</value>
    ''' <returns>Returns the value used for comparisson</returns>
    ''' <remarks></remarks>
    Property Value() As Object

    ''' <summary>
    ''' Gets or sets the first value to use in queries with BETWEEN operator
    ''' </summary>
    ''' <value>Value</value>
    ''' <returns>Returns the value used for comparison.</returns>
    ''' <remarks>Only used with BETWEEN operator.</remarks>
    Property BetweenBeginValue() As Object

    ''' <summary>
    ''' Gets or sets the second value to use in queries with BETWEEN operator
    ''' </summary>
    ''' <value>Value</value>
    ''' <returns>Returns the value used for comparison.</returns>
    ''' <remarks>Only used with BETWEEN operator.</remarks>
    Property BetweenEndValue() As Object

    ''' <summary>
    ''' Informa se a entidade foi alterada por um método SET.
    ''' </summary>
    ''' <value>True se alterado, false se não.</value>
    ''' <returns>Returns True if value property it was modified, else false</returns>
    ''' <remarks></remarks>
    ReadOnly Property IsDirty() As Boolean

    ''' <summary>
    ''' Returns the name of the column to be used on the filtering.
    ''' </summary>
    ''' <value></value>
    ''' <returns>Column name.</returns>
    ''' <remarks></remarks>
    ''' <example>
    ''' WhereParameter w = new WhereParameter("_State_", AkiBusinessEntity.Column.State);
    ''' </example>
    ReadOnly Property Column() As String

    ''' <summary>
    ''' Return a parameter object to be used with query statements.
    ''' </summary>
    ''' <value>ADODB.Parameter object</value>
    ''' <returns>A parameter with "WhereParameterName" name and value defined by calling of method SetValue().</returns>
    ''' <remarks></remarks>
    ''' <example>
    ''' WhereParameter param = new WhereParameter(AkiBusinessEntity.Column.State,DbType.Int32);
    ''' param.SetValue(5);
    ''' </example>
    ReadOnly Property Param() As Parameter

    ''' <summary>
    ''' Returns the operator used with comparissons.
    ''' </summary>
    ''' <value>Operator</value>
    ''' <returns>Returns the actual operator.</returns>
    ''' <remarks></remarks>
    ''' <example>
    ''' WhereParameter param = new WhereParameter(AkiBusinessEntity.Column.State,DbType.Int32);
    ''' param.Operator = WhereParameter.Operand.MINOR_EQUAL_THAN;
    ''' param.SetValue(5);
    ''' </example>
    Property [Operator]() As WhereParameter.Operand

    ''' <summary>
    ''' Gets or sets the type of conjunction used when more that one filter is applied.
    ''' </summary>
    ''' <value>Conjunction</value>
    ''' <returns>Returns the actual defined for conjunction value.</returns>
    ''' <remarks></remarks>
    Property Conjuction() As WhereParameter.Conj

    ''' <summary>
    ''' Return/Set the name of the parameter on the object.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <example>param.UseParameter = True</example>
    Property UseParameter() As Boolean

#End Region

#Region " Methods "

    ''' <summary>
    ''' Defines the value used on comparissons
    ''' </summary>
    ''' <param name="Valor">Value</param>
    ''' <remarks></remarks>
    Sub SetValue(ByVal Valor As Object)

    ''' <summary>
    ''' Defines the first value used on BETWEEN operator
    ''' </summary>
    ''' <param name="Valor">Value</param>
    ''' <remarks></remarks>
    Sub SetBetweenBeginValue(ByVal Valor As Object)

    ''' <summary>
    ''' Defines the second value used on BETWEEN operator
    ''' </summary>
    ''' <param name="valor">Value</param>
    ''' <remarks></remarks>
    Sub SetBetweenEndValue(ByVal valor As Object)

#End Region

End Interface

End Namespace
