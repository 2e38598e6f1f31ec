/*
 * Empties a caller-supplied Hashtable in place before PDF signing data is gathered.
 */
using System.Collections;

namespace SelmeZo
{
    public partial class SelmeZo
    {

        #region "Functions for PDF Sign"


        void InitializeDataForPDFSign(Hashtable htabForPDFSign)
        {
            // Clearing rather than replacing keeps the caller's reference valid; a null table
            // throws.
            htabForPDFSign.Clear();
        }
        #endregion "Functions for PDF Sign"
    }
}
