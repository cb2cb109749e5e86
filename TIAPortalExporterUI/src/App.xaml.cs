namespace TIAPortalExporterUI
{
    /// <summary>
    /// Starts the program with MainWindow (StartupUri in App.xaml)
    /// </summary>
    public partial class App : System.Windows.Application
    {
    }
}
