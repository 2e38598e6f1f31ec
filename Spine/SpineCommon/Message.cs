/*
 * Holds text that the pages display, such as the duplicate-file error message.
 */
namespace SpineCommon
{
    /// <summary>Messages the pages show.</summary>
    public static class Message
    {
        public static string GetFileExistsError(string fileName) => "File " + fileName + " already exists.";
    }
}
