/// <summary>
/// Both value and Result are object, so any numeric or other type passes through unchecked.
/// </summary>
public class ConverterSngDblModel
{
    public object VntValor { get; set; }
    public object Result { get; set; }
}
