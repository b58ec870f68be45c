/*
 * Application object for a console program; it adds nothing to ConsoleApplicationBase beyond a
 * public constructor.
 */
namespace CAESARInstaller.My
{
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Diagnostics;
    using Microsoft.VisualBasic.ApplicationServices;

    [EditorBrowsable(EditorBrowsableState.Never), GeneratedCode("MyTemplate", "11.0.0.0")]
    internal class MyApplication : ConsoleApplicationBase
    {
        [DebuggerNonUserCode]
        public MyApplication() : base()
        {
        }
    }
}
