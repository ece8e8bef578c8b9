/*
 * Integer command codes; the values 2 to 4 are not assigned.
 */
namespace Generals.Models
{
    public class ControlCommand
    {
        #region Types
        public const int CommandAcknowledge = 1;

        public const int E1ReadRequest = 5;
        public const int E1WriteRequest = 6;
        #endregion
    }
}
