/*
 * Registers two named pipe binding configurations, one with transport encryption and signing and
 * one with no security. It then adds resource management, read, write, callback registration and
 * poll endpoints to the given service on netNamedPipeBinding. The named pipe security level
 * setting picks the binding for read, write, callback registration and poll. The resource
 * management endpoint is always bound to the secured configuration. Both bindings are added before
 * any endpoint refers to them by name.
 */
namespace xi_gui {
using System;
using System.ServiceModel;
using System.Net.Security;
using System.ServiceModel.Configuration;

internal class CNamedPipeConfig : IBindingConfig {
    public override void Save(ServiceModelSectionGroup cConfig, ServiceElement cService) {
        // add bindings
        NetNamedPipeBindingCollectionElement cNamedPipeSection = cConfig.Bindings.NetNamedPipeBinding;

        // both meta-data & IP
        NetNamedPipeBindingElement cBinding = new NetNamedPipeBindingElement();
        cBinding.Name = "netPipeSecure";
        cBinding.Security.Mode = NetNamedPipeSecurityMode.Transport;
        // EncryptAndSign both encrypts and signs traffic on the pipe, the strongest transport
        // protection level.
        cBinding.Security.Transport.ProtectionLevel = ProtectionLevel.EncryptAndSign;
        cNamedPipeSection.Bindings.Add(cBinding);

        // unsecure
        cBinding = new NetNamedPipeBindingElement();
        cBinding.Name = "netPipe";
        cBinding.Security.Mode = NetNamedPipeSecurityMode.None;
        cNamedPipeSection.Bindings.Add(cBinding);

        // Every level other than None selects the secured binding, so Transport and
        // TransportAndMessage behave the same for named pipes.
        string sNamedPipeBinding = CConfig.Instance.AppConfig.NamedPipeLevel == CAppConfig.security_levels.None ?
            "netPipe" : "netPipeSecure";

        // add contracts
        ServiceEndpointElement cEndpoint = new ServiceEndpointElement();
        cEndpoint.Name = "namedPipeResourceManagement";
        // actual endpoint based on Named Pipe endpoint
        cEndpoint.Address = new Uri("NamedPipeResourceManagement", UriKind.Relative);
        cEndpoint.Binding = "netNamedPipeBinding";
        // Fixed to the secured binding, so resource management keeps transport protection even
        // when the security level is None.
        cEndpoint.BindingConfiguration = "netPipeSecure";
        cEndpoint.Contract = "Xi.Contracts.IResourceManagement";
        cService.Endpoints.Add(cEndpoint);

        // Read
        cEndpoint = new ServiceEndpointElement();
        cEndpoint.Name = "namedPipeRead";
        cEndpoint.Address = new Uri("NamedPipeRead", UriKind.Relative);
        cEndpoint.Binding = "netNamedPipeBinding";
        cEndpoint.BindingConfiguration = sNamedPipeBinding;
        cEndpoint.Contract = "Xi.Contracts.IRead";
        cService.Endpoints.Add(cEndpoint);

        // Write
        cEndpoint = new ServiceEndpointElement();
        cEndpoint.Name = "namedPipeWrite";
        // actual endpoint based on Named Pipe endpoint
        cEndpoint.Address = new Uri("NamedPipeWrite", UriKind.Relative);
        cEndpoint.Binding = "netNamedPipeBinding";
        cEndpoint.BindingConfiguration = sNamedPipeBinding;
        cEndpoint.Contract = "Xi.Contracts.IWrite";
        cService.Endpoints.Add(cEndpoint);

        // Register for callback
        cEndpoint = new ServiceEndpointElement();
        cEndpoint.Name = "namedPipeRegisterForCallback";
        // actual endpoint based on Named Pipe endpoint
        cEndpoint.Address = new Uri("NamedPipeCallback", UriKind.Relative);
        cEndpoint.Binding = "netNamedPipeBinding";
        cEndpoint.BindingConfiguration = sNamedPipeBinding;
        cEndpoint.Contract = "Xi.Contracts.IRegisterForCallback";
        cService.Endpoints.Add(cEndpoint);

        // Poll
        cEndpoint = new ServiceEndpointElement();
        cEndpoint.Name = "namedPipePoll";
        // actual endpoint based on Named Pipe endpoint
        cEndpoint.Address = new Uri("NamedPipePoll", UriKind.Relative);
        cEndpoint.Binding = "netNamedPipeBinding";
        cEndpoint.BindingConfiguration = sNamedPipeBinding;
        cEndpoint.Contract = "Xi.Contracts.IPoll";
        cService.Endpoints.Add(cEndpoint);
    }

}
}
