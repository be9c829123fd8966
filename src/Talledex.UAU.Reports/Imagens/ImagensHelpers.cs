/*
 * Maps a numeric bank code to a bank logo bitmap and exposes four fixed national images by reading
 * the properties of ImagensBancos and ImagensBrasil, which load from the assembly's embedded
 * resources through a lazily created ResourceManager. No state is kept here, and each call goes
 * straight to a resource property. Callers must handle null: an unknown bank code yields null, and
 * three of the four national image getters turn any exception into null.
 */
using Talledex.UAU.Reports.Imagens.Bancos;
using Talledex.UAU.Reports.Imagens.Brasil;
using System;

namespace Talledex.UAU.Reports.Imagens
{
    static class ImagensHelpers
    {
        /// <summary>
        /// Returns the logo whose resource name is an underscore plus the code left-padded to three
        /// digits, so 104 selects _104 and 1 selects _001. Any code without a case returns null,
        /// including zero and negative numbers.
        /// </summary>
        public static System.Drawing.Bitmap GetLogoBanco(int codigoBanco)
        {
            switch (codigoBanco)
            {
                case 1: return ImagensBancos._001;
                case 8: return ImagensBancos._008;
                case 21: return ImagensBancos._021;
                case 33: return ImagensBancos._033;
                case 44: return ImagensBancos._044;
                case 47: return ImagensBancos._047;
                case 70: return ImagensBancos._070;
                case 104: return ImagensBancos._104;
                case 151: return ImagensBancos._151;
                case 208: return ImagensBancos._208;
                case 212: return ImagensBancos._212;
                case 213: return ImagensBancos._213;
                case 218: return ImagensBancos._218;
                case 224: return ImagensBancos._224;
                case 237: return ImagensBancos._237;
                case 246: return ImagensBancos._246;
                case 274: return ImagensBancos._274;
                case 275: return ImagensBancos._275;
                case 291: return ImagensBancos._291;
                case 301: return ImagensBancos._301;
                case 320: return ImagensBancos._320;
                case 329: return ImagensBancos._329;
                // This is the one exception to the padding rule: 331 reads the resource named
                // _0331, which has four digits.
                case 331: return ImagensBancos._0331;
                case 336: return ImagensBancos._336;
                case 341: return ImagensBancos._341;
                case 347: return ImagensBancos._347;
                case 353: return ImagensBancos._353;
                case 356: return ImagensBancos._356;
                case 389: return ImagensBancos._389;
                case 394: return ImagensBancos._394;
                case 399: return ImagensBancos._399;
                case 409: return ImagensBancos._409;
                case 481: return ImagensBancos._481;
                case 594: return ImagensBancos._594;
                case 422: return ImagensBancos._422;
                case 453: return ImagensBancos._453;
                case 479: return ImagensBancos._479;
                case 604: return ImagensBancos._604;
                case 623: return ImagensBancos._623;
                case 630: return ImagensBancos._630;
                case 633: return ImagensBancos._633;
                case 637: return ImagensBancos._637;
                case 643: return ImagensBancos._643;
                case 653: return ImagensBancos._653;
                case 655: return ImagensBancos._655;
                case 707: return ImagensBancos._707;
                case 719: return ImagensBancos._719;
                case 738: return ImagensBancos._738;
                case 745: return ImagensBancos._745;
                case 748: return ImagensBancos._748;
                case 756: return ImagensBancos._756;
                // An unmatched code gives null rather than an exception, so callers must check the
                // result before drawing it.
                default: return null;
            }
        }        

        /// <summary>
        /// Unlike the three getters below, this one has no try/catch, so a failed resource read or
        /// Bitmap cast reaches the caller as an exception.
        /// </summary>
        public static System.Drawing.Bitmap GetLogoRepublica()
        {
            return ImagensBrasil.brasaooficialpretoebranco;
        }

        public static System.Drawing.Bitmap GetLogoReceitaFederal()
        {
            // Any exception from the resource read or the Bitmap cast is swallowed, so null means
            // either a missing image or a failure, and callers cannot tell the two apart.
            try
            {
                return ImagensBrasil.logo_receita_federal;
            }catch(Exception e)
            {
                return null;
            }
        }

        public static System.Drawing.Bitmap GetBrasaoRepublicaFederativa()
        {
            // Follows the same null-on-exception rule as GetLogoReceitaFederal.
            try
            {
                return ImagensBrasil.transparent_braso_republica_federativa;
            }
            catch (Exception e)
            {
                return null;
            }
        }

        public static System.Drawing.Bitmap GetLogoNFSeHorizontal()
        {
            // Follows the same null-on-exception rule as GetLogoReceitaFederal.
            try
            {
                return ImagensBrasil.logo_nfs_e_horizontal;
            }
            catch (Exception e)
            {
                return null;
            }
        }
    }
}
