/*
 * Appends one line per call, holding local time, user and message, to the file given at
 * construction; AppendAllText creates a missing file.
 */
using System;
using System.IO;

public class ChatLogger
{
    private readonly string logFilePath;

    public ChatLogger(string logFilePath)
    {
        this.logFilePath = logFilePath;
    }

    public void LogMessage(string user, string message)
    {
        string logEntry = $"{DateTime.Now:yyyy-MM-dd HH:mm:ss} - {user}: {message}{Environment.NewLine}";
        File.AppendAllText(logFilePath, logEntry);
    }
}
