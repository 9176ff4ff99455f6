namespace GalteNex.My {
    // The My.MyProject part that the VB compiler would generate: the Computer that RestartApp copies files with.
    internal static class MyProject {
        private static readonly Microsoft.VisualBasic.Devices.ServerComputer computer = new Microsoft.VisualBasic.Devices.ServerComputer();

        internal static Microsoft.VisualBasic.Devices.ServerComputer Computer {
            get { return computer; }
        }
    }
}
