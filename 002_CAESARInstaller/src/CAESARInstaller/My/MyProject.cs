namespace CAESARInstaller.My
{
    using System;
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.ComponentModel.Design;
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;
    using Microsoft.VisualBasic.Devices;

    /// <summary>
    /// The computer a console app runs on: file system, registry and the rest of
    /// Microsoft.VisualBasic.Devices.Computer.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never), GeneratedCode("MyTemplate", "11.0.0.0")]
    internal class MyComputer : Computer
    {
    }

    /// <summary>
    /// The My namespace of a Visual Basic console app, with only the member that modMain calls; each
    /// thread gets its own MyComputer.
    /// </summary>
    [StandardModule, HideModuleName, GeneratedCode("MyTemplate", "11.0.0.0")]
    internal static class MyProject
    {
        [ThreadStatic]
        private static MyComputer computer;

        [HelpKeyword("My.Computer")]
        internal static MyComputer Computer
        {
            get { return computer ?? (computer = new MyComputer()); }
        }
    }
}
