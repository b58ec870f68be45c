namespace IWshRuntimeLibrary
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The Windows Script Host shell object, with the one member that the installer calls; like
    /// IWshShortcut, it stands for the COM type without shipping the interop assembly.
    /// </summary>
    [ComImport, Guid("41904400-BE18-11D3-A28B-00104BD35090"), TypeIdentifier]
    public interface WshShell
    {
        // Methods
        [DispId(1002)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object CreateShortcut([In, MarshalAs(UnmanagedType.BStr)] string PathLink);
    }
}
