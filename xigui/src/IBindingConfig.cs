namespace xi_gui {
using System.ServiceModel.Configuration;

/// <summary>
/// Writes the bindings of one WCF transport into system.serviceModel and its endpoints into the
/// server's service element.
/// </summary>
internal abstract class IBindingConfig {
    public abstract void Save(ServiceModelSectionGroup cConfig, ServiceElement cService);
}
}
