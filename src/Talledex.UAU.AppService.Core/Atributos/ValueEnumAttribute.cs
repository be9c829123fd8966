namespace Talledex.UAU.AppService.Core.Atributos
{
  using System;

  /// <summary>
  /// Atributo personalizado para Enum
  /// </summary>
  public class ValueEnumAttribute : Attribute
  {
    /// <summary>
    /// Construtor padrão da classe ValueEnumAttribute
    /// </summary>
    public ValueEnumAttribute()
    {
    }

    /// <summary>
    /// Construtor da classe ValueEnumAttribute
    /// </summary>
    /// <param name="value">Valor Inteiro do Enum</param>
    public ValueEnumAttribute(int value)
    {
      // Valor is what GetEnumValue returns. The parameterless constructor leaves it at 0.
      Valor = value;
    }

    /// <summary>
    /// Retona o Valor Inteiro da Enum
    /// </summary>
    public int Valor { get; private set; }
  }
}
