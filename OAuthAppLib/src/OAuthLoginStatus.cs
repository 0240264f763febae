namespace OAuthAppLib
{
    /// <summary>  
    /// Enum for OAUTH Login status  
    /// </summary>  
    public enum OAuthLoginStatus
    {
        /// <summary>
        /// Values are explicit, so renumbering changes stored or compared results.
        /// </summary>
        Success = 0,
        Failed = 1,
        TimeOut = 2
    }
}
