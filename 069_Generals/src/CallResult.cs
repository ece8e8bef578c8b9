namespace Generals
{
    /// <summary>
    /// Outcome of a call. Failures are the negative values, so any result below zero means
    /// failure.
    /// </summary>
    public enum CallResult
    {
        NoError = 0,
        RepeatedCall = 1,
        InvalidParameter= 2,
        Failed= -1,
        DeviceNoFound = -2,
        ThreadIsNotFound = -3,
        Ok = NoError,
        Done = NoError,
        Success = NoError,
        SUCESS = NoError,
        Error = Failed,
        ERROR = Failed,
        Duplicate = RepeatedCall,
        InputIsInvalid = InvalidParameter,
    }
}
