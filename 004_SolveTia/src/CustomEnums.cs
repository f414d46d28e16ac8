namespace SolveTia
{
    /// <summary>Holder of shared enums; VB files import it by name.</summary>
    public static class CustomEnums
    {
    }

    /// <summary>Holder of shared functions; VB files import it by name.</summary>
    public static class modFunctions
    {
    }
}
