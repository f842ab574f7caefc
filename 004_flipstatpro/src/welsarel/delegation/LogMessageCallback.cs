namespace welsarel.delegation
{
    /// <summary>
    /// Receives one line of log text from a worker.
    /// </summary>
    public delegate void LogMessageCallback(string message);
}
