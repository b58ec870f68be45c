/*
 * COM interface for a shell shortcut, with a dispatch id on each member and BSTR marshalling on
 * the string setters. CreateShortCut sets its properties and then calls Save. TypeIdentifier makes
 * it type-equivalent to any interface with the same GUID, so no separate interop assembly is
 * required.
 */
namespace IWshRuntimeLibrary
{
    using System;
    using System.Reflection;
    using System.Runtime.InteropServices;

    [ComImport, Guid("F935DC23-1CF0-11D0-ADB9-00C04FD58A0B"), TypeIdentifier, DefaultMember("FullName")]
    public interface IWshShortcut
    {
        // Properties
        [DispId(0)]
        string FullName { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0)] get; }
        [DispId(1000)]
        string Arguments { get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(1001)]
        string Description { get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(1003)]
        string IconLocation { get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(1005)]
        string TargetPath { get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        /// <summary>
        /// WindowStyle is a plain int and needs no marshalling attribute, unlike the string
        /// properties.
        /// </summary>
        [DispId(1006)]
        int WindowStyle { get; [param: In] set; }
        [DispId(1007)]
        string WorkingDirectory { get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        // Methods
        [DispId(2001)]
        void Save();
    }
}
