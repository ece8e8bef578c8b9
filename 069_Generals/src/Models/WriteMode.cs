namespace Generals.Models
{
    /// <summary>
    /// Once is 0, the others follow in order: Repeat 1, Hex 2.
    /// </summary>
    public enum WriteMode
    {
        /// <summary>
        /// Written once
        /// </summary>
        Once = 0,

        /// <summary>
        /// Repeated writing
        /// </summary>
        Repeat,

        /// <summary>
        /// Using Hex format
        /// </summary>
        Hex,

        /// <summary>
        /// Follows Hex, so its implicit value is 3.
        /// </summary>
        Inc,
    }

}
