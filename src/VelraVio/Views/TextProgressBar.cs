using System.Drawing;
using System.Windows.Forms;

namespace VelraVio.Views
{
    /// <summary>
    /// ProgressBar that draws its own bar and writes a text over it: the percentage, the current
    /// value against the maximum, a custom text or a custom text with either of them.
    /// </summary>
    public class TextProgressBar : ProgressBar
    {
        private string customText = string.Empty;
        private ProgressBarDisplayMode visualMode = ProgressBarDisplayMode.CurrProgress;

        public TextProgressBar()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer, true);
        }

        public Color ProgressColor { get; set; } = Color.LightGreen;

        public Color TextColor { get; set; } = Color.Black;

        public Font TextFont { get; set; } = new Font(FontFamily.GenericSerif, 8.25F, FontStyle.Regular);

        public string CustomText
        {
            get { return customText; }
            set
            {
                customText = value ?? string.Empty;
                Invalidate();
            }
        }

        public ProgressBarDisplayMode VisualMode
        {
            get { return visualMode; }
            set
            {
                visualMode = value;
                Invalidate();
            }
        }

        private string TextoExibido
        {
            get
            {
                int percentual = Maximum == Minimum ? 0 : (int)((Value - Minimum) * 100.0 / (Maximum - Minimum));
                switch (VisualMode)
                {
                    case ProgressBarDisplayMode.Percentage:
                        return percentual + "%";
                    case ProgressBarDisplayMode.CurrProgress:
                        return Value + "/" + Maximum;
                    case ProgressBarDisplayMode.CustomText:
                        return CustomText;
                    case ProgressBarDisplayMode.TextAndPercentage:
                        return CustomText + " " + percentual + "%";
                    case ProgressBarDisplayMode.TextAndCurrProgress:
                        return CustomText + " " + Value + "/" + Maximum;
                    default:
                        return string.Empty;
                }
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Rectangle area = ClientRectangle;
            e.Graphics.Clear(BackColor);
            if (Maximum > Minimum)
            {
                int largura = (int)(area.Width * ((double)(Value - Minimum) / (Maximum - Minimum)));
                using (Brush pincel = new SolidBrush(ProgressColor))
                    e.Graphics.FillRectangle(pincel, 0, 0, largura, area.Height);
            }
            ControlPaint.DrawBorder(e.Graphics, area, SystemColors.ControlDark, ButtonBorderStyle.Solid);

            string texto = TextoExibido;
            if (!string.IsNullOrEmpty(texto))
            {
                SizeF tamanho = e.Graphics.MeasureString(texto, TextFont);
                PointF posicao = new PointF((area.Width - tamanho.Width) / 2, (area.Height - tamanho.Height) / 2);
                using (Brush pincel = new SolidBrush(TextColor))
                    e.Graphics.DrawString(texto, TextFont, pincel, posicao);
            }
        }
    }
}
