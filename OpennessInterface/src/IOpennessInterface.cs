using System.Collections;

namespace OpennessInterface
{
    /// <summary>
    /// One portal version's extractor: Initialize, then OpenProject, then GetDevices.
    /// </summary>
    public interface IOpennessInterface
    {
        bool Initialize();
        bool OpenProject(string strProjectPath);
        void GetDevices(IList devices, CClientInterface clientInterface);
        void CloseProject();
    }
}
