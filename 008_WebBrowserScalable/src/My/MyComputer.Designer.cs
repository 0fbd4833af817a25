namespace WebBrowserScalable.My {
    using Microsoft.VisualBasic;
    
    internal class MyComputer : Microsoft.VisualBasic.Devices.Computer {
    }
}
