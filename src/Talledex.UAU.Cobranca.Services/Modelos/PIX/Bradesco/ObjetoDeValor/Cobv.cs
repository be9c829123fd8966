namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor
{
    /// <summary>
    /// Charge with due date part of the bank answer: its calendar and payload location.
    /// </summary>
    public class Cobv
    {
        public Cobv()
        {
            this.calendario = new Calendario();
            this.loc = new Loc();
        }

        public Calendario calendario { get; set; }
        public Loc loc { get; set; }
    }
}
