using Talledex.UAU.BarCode.Services.Interfaces;
using Talledex.UAU.GerenciadorArquivos.PDFs;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Collections.Generic;
using System.Drawing;
using ZXing;
using ZXing.Common;

namespace Talledex.UAU.BarCode.Services
{
    /// <summary>
    /// Renders each PDF page to a bitmap and decodes it with ZXing, first with the hybrid binarizer
    /// and then with the global histogram binarizer as fallback.
    /// </summary>
    public class BarCodeService : IBarCodeService
    {
        /// <summary>
        /// Returns every QR code text found in horizontal strips of each page, possibly with
        /// duplicates and without sanitizing.
        /// </summary>
        public List<string> ObterQRCodePDFSplit(string caminhoPdf)
        {
            List<Bitmap> imagensPdf = FabricaServicos.CriarInstanciaObjeto<IUAUPDF>().ObterImagemPDF(caminhoPdf);
            List<string> qrCodes = new List<string>();
            UAUPrompt.SetMessageProgress("Identificando QR Code...", 40);
            foreach (var imagemPdf in imagensPdf)
            {
                //Configurando opções para decodificar código
                DecodingOptions options = new DecodingOptions
                {
                    PossibleFormats = new List<BarcodeFormat>()
                    {
                        // Apenas QrCodes sao suportados
                        BarcodeFormat.QR_CODE
                    },
                    //Gasta mais tempo para tentar encontrar o código
                    TryHarder = true
                };

                // Criar instância de leitor de códigos de barra utilizando algoritmos.
                IBarcodeReader reader = new BarcodeReader(null, null, ls => new HybridBinarizer(ls))
                {
                    AutoRotate = true, // Auto rotacionar imagem.
                    TryInverted = true,   // Inverter cores da imagem, se não encontrar o código de barras pela imagem original.
                    Options = options
                };

                // Decodificar imagem do artefato.
                Result result = reader.Decode(imagemPdf);

                // The fallback reader replaces the first one and stays in use for the strip loop
                // below.
                if (result == null)
                {
                    // Criar instância de leitor de códigos de barra utilizando algoritmos mais lentos que o padrão (Hybrid).
                    reader = new BarcodeReader(null, null, ls => new GlobalHistogramBinarizer(ls))
                    {
                        AutoRotate = false, // Não auto rotacionar a imagem.
                        TryInverted = false,// Não inverter cores da imagem.
                        Options = options
                    };

                    // This whole-page result is overwritten by the strip loop, so only strip
                    // decodes reach the list.
                    result = reader.Decode(imagemPdf);
                }

                //Dividindo a imagem para realizar a tentativa de decodificar separando em partes a imagem.
                foreach (var imageSplitted in SplitImage(imagemPdf, 4))
                {
                    // Each strip is decoded independently; a QR code cut across a strip boundary
                    // may not be found in either strip.
                    result = reader.Decode(imageSplitted);
                    imageSplitted.Dispose();

                    if (result != null)
                        qrCodes.Add(result.Text);
                }

                // Clears the reader before the next page; options and reader are rebuilt per page.
                reader = null;
                imagemPdf.Dispose();
            }

            return qrCodes;
        }

        /// <summary>
        /// Returns the first QR code found, scanning pages in order, or null when no page yields
        /// one.
        /// </summary>
        public string ObterQRCodePDF(string caminhoPdf)
        {
            var PDF = FabricaServicos.CriarInstanciaObjeto<IUAUPDF>();
            UAUPrompt.SetMessageProgress("[ObterQRCodePDF] Obter imagem do caminho: " + caminhoPdf, 55);
            List<Bitmap> imagensPdf = PDF.ObterImagemPDF(caminhoPdf);

            UAUPrompt.SetMessageProgress("Identificando QR Code...", 60);

            try
            {
            foreach (var imagemPdf in imagensPdf)
            {
                //Configurando opções para decodificar código
                DecodingOptions options = new DecodingOptions
                {
                    PossibleFormats = new List<BarcodeFormat>()
                    {
                        // Apenas QrCodes sao suportados
                        BarcodeFormat.QR_CODE
                    },
                    //Gasta mais tempo para tentar encontrar o código
                    TryHarder = true
                };

                // Criar instância de leitor de códigos de barra utilizando algoritmos.
                IBarcodeReader reader = new BarcodeReader(null, null, ls => new HybridBinarizer(ls))
                {
                    AutoRotate = false, // Não auto rotacionar imagem.
                    TryInverted = false,   // Não inverter cores da imagem.
                    Options = options      // Opções para decodificar o código.
                };

                // Decodificar imagem do artefato.
                Result result = reader.Decode(imagemPdf);

                // Here the order of settings is reversed from the split method: the first pass
                // neither rotates nor inverts, the fallback does both.
                if (result == null)
                {
                    // Criar instância de leitor de códigos de barra utilizando algoritmos mais lentos que o padrão (Hybrid).
                    reader = new BarcodeReader(null, null, ls => new GlobalHistogramBinarizer(ls))
                    {
                        AutoRotate = true,// Auto rotacionar a imagem.
                        TryInverted = true,// Inverter cores, se não encontrar o código de barras pela imagem original.
                        Options = options   // Opções para decodificar o código.
                    };

                    result = reader.Decode(imagemPdf);
                }

                // Stops at the first page with a result, so later pages are never decoded.
                if (result != null)
                    return SanitizarPixCopiaECola(result.Text);

            }
            }
            finally
            {
                foreach (var imagem in imagensPdf)
                    imagem.Dispose();
            }

            return null;
        }

        /// <summary>
        /// Collects one-dimensional barcodes, at most one per page, in page order; an empty list
        /// means none were found.
        /// </summary>
        public List<string> ObterLinhaDigitavelPDF(string caminhoPdf)
        {
            List<Bitmap> imagensPdf = FabricaServicos.CriarInstanciaObjeto<IUAUPDF>().ObterImagemPDF(caminhoPdf);

            List<string> qrCodes = new List<string>();

            foreach (var imagemPdf in imagensPdf)
            {
                //Configurando opções para decodificar código
                DecodingOptions options = new DecodingOptions
                {
                    PossibleFormats = new List<BarcodeFormat>()
                    {
                        // Apenas códigos de barras 1D são suportados
                        BarcodeFormat.All_1D
                    },
                    //Gasta mais tempo para tentar encontrar o código
                    TryHarder = true
                };

                // Criar instância de leitor de códigos de barra utilizando algoritmos.
                IBarcodeReader reader = new BarcodeReader(null, null, ls => new HybridBinarizer(ls))
                {
                    AutoRotate = true, // Auto rotacionar imagem.
                    TryInverted = true,   // Inverter cores da imagem, se não encontrar o código de barras pela imagem original.
                    Options = options
                };

                // Decodificar imagem do artefato.
                Result result = reader.Decode(imagemPdf);

                if (result == null)
                {
                    // Criar instância de leitor de códigos de barra utilizando algoritmos mais lentos que o padrão (Hybrid).
                    reader = new BarcodeReader(null, null, ls => new GlobalHistogramBinarizer(ls))
                    {
                        AutoRotate = false, // Não auto rotacionar a imagem.
                        TryInverted = false,// Não inverter cores da imagem.
                        Options = options
                    };

                    result = reader.Decode(imagemPdf);
                }

                // The same semicolon replacement used for QR codes is applied to the barcode text.
                if (result != null)
                    qrCodes.Add(SanitizarPixCopiaECola(result.Text));

                imagemPdf.Dispose();
            }

            return qrCodes;
        }

        /// <summary>
        /// Cuts the image into the given number of full-width horizontal strips of equal height.
        /// </summary>
        private static List<Bitmap> SplitImage(Bitmap image, int rows)
        {
            List<Bitmap> images = new List<Bitmap>();
            // Integer division drops remainder rows: a 1003-pixel page split into 4 gives strips
            // of 250, leaving the bottom 3 rows unscanned.
            var height = image.Height / rows;

            for (int y = 0; y < rows; y++)
            {
                int sourceY = y * height;

                // A zero rows value divides by zero; fewer image rows than strips gives
                // zero-height rectangles.
                Bitmap pieceImage = image.Clone(new Rectangle(0, sourceY, image.Width, height), image.PixelFormat);
                images.Add(pieceImage);
            }

            return images;
        }

        private string SanitizarPixCopiaECola(string pixCopiaECola)
        {
            // Null and empty strings are returned as they are.
            if (string.IsNullOrEmpty(pixCopiaECola))
                return pixCopiaECola;

            // Replaces every semicolon with a slash, for example "a;b" becomes "a/b".
            return pixCopiaECola.Replace(';', '/');
        }
    }
}
