namespace Qs_stat
{
    using System.Runtime.InteropServices;

    // The coclass interfaces: each shares its default interface's GUID, and a 'new' on it creates
    // the coclass named by CoClass, as TQsstatRemoteControl does for TQsstatRemoteControlClass.

    [ComImport, Guid("894B4055-CC5C-49A8-A635-05E850427384"), CoClass(typeof(QsSTATApplicationClass))]
    public interface QsSTATApplication : IQsSTATApplication
    {
    }

    [ComImport, Guid("3CC248B0-D54A-496C-A92F-BBD48F9B8EBF"), CoClass(typeof(QsSTATDataSourceClass))]
    public interface QsSTATDataSource : IQsSTATDataSource
    {
    }

    [ComImport, Guid("1DB36055-6004-4CC2-B33C-E1475C2CE554"), CoClass(typeof(QsSTATDataSourcesClass))]
    public interface QsSTATDataSources : IQsSTATDataSources
    {
    }
}
