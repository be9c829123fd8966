/// <summary>
/// Holds the connection and login settings a web server call uses to set up its environment; all
/// three values are plain strings with no defaults, so an unset one stays null.
/// </summary>
public class ConfigurarAmbienteWebServerModel
{
    public string strStringConexao { get; set; }
    public string usrLoginLocal { get; set; }
    public string strSenhaRole { get; set; }
}
