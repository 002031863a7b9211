/*
 * Defines the contract for a log sink: initialize it with an error-logging flag, start or stop it,
 * and hand it timestamped messages.
 */
using System;

namespace Infrastructure
{
    public interface ILogger
    {
        void StartLogger(bool startForceFull);
        void StopLogger();
        void InitializeLogger(bool pblnErrorLoggingEnabled);
        void ProcessMessage(Tuple<bool, string, DateTime> m);
    }
}
