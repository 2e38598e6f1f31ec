/// <summary>Input validators of the pages.</summary>
public class SpineValidators
{
}
