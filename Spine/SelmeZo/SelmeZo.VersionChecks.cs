/*
 * Converts strings to and from a rotated Base64 form of their UTF-8 bytes, and has validation
 * checks that each return a fixed value. refill encodes and fillData reverses it, so
 * fillData(refill(s)) gives back s.
 */
using System;
using System.Collections;
using System.Text;
using System.Web;
using System.Data;


namespace SelmeZo
{
  public partial class SelmeZo
  {
    /// <summary>
    /// Clears the Rtab field held by this instance.
    /// </summary>
    private void InitializeRemoveData(Hashtable htab)
    {
      Rtab.Clear();
    }

    public string fillData(string str)
    {
      byte[] decoded = null;
      string result = "";
      if (str != "")
      {
        string tmpData = str;
        // A one-character string is decoded without rotation. Example: "I=YW" becomes "YWI=",
        // which decodes to "ab".
        if (str.Length > 1)
        {
          tmpData = str.Substring(str.Length - 2) + str.Substring(0, str.Length - 2);
        }
        // Input that is not valid Base64 leaves decoded null, so the method returns an empty
        // string instead of throwing.
        try
        {
          decoded = System.Convert.FromBase64String(tmpData);
        }
        catch (System.FormatException e)
        {

        }
        if (decoded != null)
        {
          UTF8Encoding uTF8Encoding = new UTF8Encoding();
          result = uTF8Encoding.GetString(decoded);
        }
      }
      return result;
    }

    public string refill(string str)
    {
      //Token type to base64 
      UTF8Encoding uTF8Encoding = new UTF8Encoding();
      byte[] encnum = uTF8Encoding.GetBytes(str);
      string dns1_temp = System.Convert.ToBase64String(encnum);
      string result = dns1_temp;
      if (dns1_temp.Length > 1)
      {
        // Moves the first two characters to the end, so "YWI=" becomes "I=YW"; fillData undoes
        // this.
        result = dns1_temp.Substring(2) + dns1_temp.Substring(0, 2);
      }
      return result;
    }




    /// <summary>
    /// Each of these checks returns a constant and reads no state.
    /// </summary>
    public bool ValidateVer607()
    {
      return true;
    }
    public bool ValidateVer608()
    {
      return true;
    }
    public bool ValidateVer609()
    {
      return true;
    }

    public bool ValidateWebAssetsVer502()
    {
      return true;
    }
    public bool ValidateWebAssetsVer503()
    {
      return true;
    }

    public bool ValidateVer605_Mobile()
    {

      return false;
    }
    public bool ValidateVer606_Mobile()
    {

      return false;
    }
    public bool ValidateVer607_Mobile()
    {

      return false;
    }
    public bool ValidateVer608_Mobile()
    {
      return true;

    }
    public bool ValidateVer609_Mobile()
    {
      return true;
    }
    public bool ValidateVer1_webassets()
    {
      return true;
    }

    public bool ValidateWebPayVer10800()
    {
      return false;
    }
    public bool ValidateWebPayVer10900()
    {
      return true;
    }
    public bool ValidateWebPayVer11000()
    {
      return true;
    }
  }

}
