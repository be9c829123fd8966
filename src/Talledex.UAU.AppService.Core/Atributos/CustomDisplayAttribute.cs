namespace Talledex.UAU.AppService.Core.Atributos
{
  using System;

  /// <summary>
  /// Atributos personalisados para Display de Enums.
  /// </summary>
  public class CustomDisplayAttribute : Attribute
  {
    /// <summary>
    /// Nome do Enum
    /// </summary>
    public string Name { get; set; }

    /// <summary>
    /// Descrição do Enum
    /// </summary>
    public string Tooltip { get; set; }

    /// <summary>
    /// Contrutor padrão da classe: CustomDisplayAttribute
    /// </summary>
    public CustomDisplayAttribute()
    { }

    /// <summary>
    /// Contrutor da classe: CustomDisplayAttribute
    /// </summary>
    /// <param name="name">Nome do Enum</param>
    /// <param name="tooltip">Descrição do Enum</param>
    public CustomDisplayAttribute(string name, string tooltip)
    {
      // Name is the display text and Tooltip the description. Both stay null when the
      // parameterless constructor is used.
      Name = name;
      Tooltip = tooltip;
    }
  }
}
