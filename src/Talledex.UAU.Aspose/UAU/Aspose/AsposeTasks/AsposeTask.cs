/*
 * Loads the Aspose.Tasks license from an embedded byte resource once, through the static
 * constructor that runs the first time an instance of this class or a subclass is created or
 * SetLicense is called. If loading fails, the flag stays unset and the exception propagates.
 */
using System;
using System.IO;

namespace UAU.Aspose.AsposeTasks
{
    public class AsposeTask
    {
        #region [ Construtores ]

        static AsposeTask()
        {
            SetLicense();
        }

        #endregion

        #region [ Atributos ]

        private static bool _licenseSet;

        #endregion

        #region [ Metodos ]

        internal static void SetLicense()
        {
            if (_licenseSet)
                return;

            try
            {
                var asposeLicense = new global::Aspose.Tasks.License();

                using (var ms = new MemoryStream(Talledex.UAU.Aspose.Properties.Resources.Licenca_AsposeTasks))
                {
                    asposeLicense.SetLicense(ms);
                }

                // The flag is set only after SetLicense succeeds, so a later call tries again
                // after a failure.
                _licenseSet = true;
            }
            catch (Exception)
            {
                throw;
            }

        }

        #endregion
    }
}
