namespace OpennessInterface
{
    /// <summary>
    /// The kind of a status line a worker writes to its client, printed as "TYPE: text".
    /// </summary>
    public enum messageType
    {
        VERSION,
        PROJECT,
        DEVICE,
        COMPLETE,
        ERROR
    }

    /// <summary>
    /// A worker's exit code.
    /// </summary>
    public enum eExtractorStatus
    {
        PARAMETER_ERROR = -1,
        SUCCESS = 0,
        INVALID_CLIENT = 1,
        INIT_FAILED = 2,
        PROJECT_OPEN_FAILED = 3,
        TAG_EXTRACTION_FAILED = 4,
        OTHER_FAILURE = 5
    }
}
