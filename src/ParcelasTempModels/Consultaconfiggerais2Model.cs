/// <summary>
/// Holds a single string result from a general configuration query.
/// </summary>
public class Consultaconfiggerais2Model
{
    public string Result { get; set; }
}
