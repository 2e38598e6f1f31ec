/// <summary>Input validators of the pages.</summary>
public class SpineValidators
{
    public static bool ValidateNumber(string value) => System.Text.RegularExpressions.Regex.IsMatch(value ?? "", @"^\d+(\.\d+)?$");

    /// <summary>False when the text holds a character that may break markup or SQL (&lt; &gt; " ' ; % = \).</summary>
    public static bool ValidateString(string value) => (value ?? "").IndexOfAny("<>\"';%=\\".ToCharArray()) < 0;

    public static bool ValidatePANNo(string value) => System.Text.RegularExpressions.Regex.IsMatch(value ?? "", "^[A-Z]{5}[0-9]{4}[A-Z]$");

    public static bool ValidateEMail(string value) => System.Text.RegularExpressions.Regex.IsMatch(value ?? "", @"^[^@\s]+@[^@\s]+\.[^@\s]+$");

    /// <summary>Digits with + - ( ) and spaces.</summary>
    public static bool ValidatePhone(string value) => System.Text.RegularExpressions.Regex.IsMatch(value ?? "", @"^[0-9+\-() ]*$");
}
