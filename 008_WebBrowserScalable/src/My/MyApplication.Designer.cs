namespace WebBrowserScalable.My {
    using Microsoft.VisualBasic;
    using System.ComponentModel;

    [EditorBrowsable(EditorBrowsableState.Never)]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("MyTemplate", "11.0.0.0")]
    internal class MyApplication : Microsoft.VisualBasic.ApplicationServices.ApplicationBase {

        public MyApplication() {
        }
    }
}
