/*
 * Translates a fixed set of English date and day labels to Hindi; the constructor fills a
 * Hashtable once, and ConvToMultiLang looks labels up by exact key.
 */
using System.Collections;

namespace SelmeZo
{
    public class MultiLang
    {
        private Hashtable htab;

        public MultiLang() 
        {
            this.htab = new Hashtable();
            this.InitializeDataHindi(this.htab);
        }

        public string ConvToMultiLang(string mKeyWd)
        {
            if (this.htab.ContainsKey(mKeyWd))
            {
                return this.htab[mKeyWd].ToString();
            }
            // Unknown keys yield an empty string, not null.
            return "";
        }

        private void InitializeDataHindi(Hashtable htab)
        {
            // Clearing first means the Add calls below cannot hit an existing key.
            htab.Clear();
            htab.Add("From Date", "दिनांक से");
            htab.Add("To Date", "दिनांक तक");
            htab.Add("Start Days", "दिन से");
            htab.Add("To Days", "दिन तक");
        }
    }
}
