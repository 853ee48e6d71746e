// Stand-in for the outside complement.sync library (namespace complement.sync.Heartbeat): the state a
// ServiceChecker reports. Undefined is the default, before the first check has run.
namespace complement.sync.Heartbeat
{
    public enum ServiceStatus
    {
        Undefined,
        Stable,
        Warning,
        Error
    }
}
