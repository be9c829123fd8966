namespace Talledex.UAU.AppService.Core.Extensions
{
  using System;
  using System.ComponentModel;
  using Talledex.UAU.AppService.Core.Atributos;

  public static class EnumExtensions
  {
    /// <summary>
    /// Get a descrição do Enum
    /// </summary>
    /// <param name="value">Enum</param>
    public static string GetEnumDescription(this Enum value)
    {
      // Returns an empty string when the member has no Description attribute.
      DescriptionAttribute attribute = value.GetAttribute<DescriptionAttribute>();

      return attribute != null ? attribute.Description : string.Empty;
    }

    /// <summary>
    /// Get o Valor do Enum.
    /// </summary>
    /// <param name="value">Enum</param>
    public static int GetEnumValue(this Enum value)
    {
      ValueEnumAttribute attribute = value.GetAttribute<ValueEnumAttribute>();

      // -1 marks a missing ValueEnum attribute, so it cannot be told apart from an explicit -1.
      return attribute != null ? attribute.Valor : -1;
    }

    /// <summary>
    /// Get o valor do Custom Attribute de Enum
    /// </summary>
    /// <typeparam name="T">Custom Attribute</typeparam>
    /// <param name="value">Enum</param>
    public static T GetAttribute<T>(this Enum value) where T : Attribute
    {
      // The member is found through ToString(). A value not defined in the enum has no member and
      // gives null.
      var membros = value.GetType().GetMember(value.ToString());
      if (membros.Length == 0)
        return null;

      object[] CustomAttributes = membros[0].GetCustomAttributes(typeof(T), false);

      return CustomAttributes.Length == 0 ? null : (T)CustomAttributes[0];
    }
  }
}
