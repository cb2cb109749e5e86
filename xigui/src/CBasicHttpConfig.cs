/*
 * Registers four basic HTTP binding configurations in the service model configuration and adds
 * resource management, read, write and poll endpoints to the given service, all on
 * basicHttpBinding. The security level setting picks one of three bindings (none, transport, or
 * transport with message credentials) for every endpoint. When the level is None, the resource
 * management endpoint instead uses a plain-HTTP binding with basic authentication. The
 * authentication setting decides whether clients present basic credentials or certificates.
 * Bindings are added before the endpoints that refer to them by name.
 */
namespace xi_gui {
using System;
using System.ServiceModel;
using System.ServiceModel.Configuration;

internal class CBasicHttpConfig : IBindingConfig {
    public override void Save(ServiceModelSectionGroup cConfig, ServiceElement cService) {
        // add bindings
        BasicHttpBindingCollectionElement cBasicHttpSection = cConfig.Bindings.BasicHttpBinding;

        // Any authentication setting other than Basic maps to certificates at both the transport
        // and message level; Basic gives HTTP basic at transport and user name at message level.
        HttpClientCredentialType cClientCredential = CConfig.Instance.AppConfig.BasicHttpAuth == CAppConfig.http_authentication.Basic ?
            HttpClientCredentialType.Basic : HttpClientCredentialType.Certificate;
        BasicHttpMessageCredentialType cBasicHttpMsgCredentialType = CConfig.Instance.AppConfig.BasicHttpAuth == CAppConfig.http_authentication.Basic ?
            BasicHttpMessageCredentialType.UserName : BasicHttpMessageCredentialType.Certificate;
        // 1. HTTP - CA signed certs (server), cert / basic authentication (client)
        BasicHttpBindingElement cBH1 = new BasicHttpBindingElement();
        cBH1.Name = "basicHttpSecure1";
        cBH1.Security.Mode = BasicHttpSecurityMode.Transport;
        cBH1.Security.Transport.ClientCredentialType = cClientCredential;
        cBasicHttpSection.Bindings.Add(cBH1);

        // 2. HTTP - CA signed certs (server), cert / basic authentication (client) AND user name / CA cert (client)
        BasicHttpBindingElement cBH2 = new BasicHttpBindingElement();
        cBH2.Name = "basicHttpSecure2";
        // Here the transport credential and the message credential both come from the same
        // authentication setting, so they are always basic plus user name or certificate plus
        // certificate.
        cBH2.Security.Mode = BasicHttpSecurityMode.TransportWithMessageCredential;
        cBH2.Security.Transport.ClientCredentialType = cClientCredential;
        cBH2.Security.Message.ClientCredentialType = cBasicHttpMsgCredentialType;
        cBasicHttpSection.Bindings.Add(cBH2);
            
        // 3. HTTP - no SSL, no authentication
        BasicHttpBindingElement cBH3 = new BasicHttpBindingElement();
        cBH3.Name = "basicHttp1";
        cBH3.Security.Mode = BasicHttpSecurityMode.None;
        cBasicHttpSection.Bindings.Add(cBH3);

        // 4. HTTP - no SSL, basic authentication
        BasicHttpBindingElement cBH4 = new BasicHttpBindingElement();
        cBH4.Name = "basicHttp2";
        // TransportCredentialOnly sends basic credentials over plain HTTP without SSL. This
        // binding ignores the authentication setting, and only the resource management endpoint
        // below refers to it.
        cBH4.Security.Mode = BasicHttpSecurityMode.TransportCredentialOnly;
        cBH4.Security.Transport.ClientCredentialType = HttpClientCredentialType.Basic;
        cBasicHttpSection.Bindings.Add(cBH4);

        // add contracts
        string sBasicHttpBinding = string.Empty;
        // The chosen name is shared by the read, write and poll endpoints, and also by resource
        // management when the level is not None.
        switch(CConfig.Instance.AppConfig.BasicHttpLevel) {
            case CAppConfig.security_levels.None:
                sBasicHttpBinding = cBH3.Name;
                break;
            case CAppConfig.security_levels.Transport:
                sBasicHttpBinding = cBH1.Name;
                break;
            case CAppConfig.security_levels.TransportAndMessage:
                sBasicHttpBinding = cBH2.Name;
                break;
        }

        // Resource Mgmt
        ServiceEndpointElement cBasicHTTP = new ServiceEndpointElement();
        cBasicHTTP.Name = "basicHttpResourceManagement";
        // based on Http service endpoint
        cBasicHTTP.Address = new Uri("BasicResourceManagement", UriKind.Relative);
        cBasicHTTP.Binding = "basicHttpBinding";
        // without security the management endpoint still uses basic authentication
        cBasicHTTP.BindingConfiguration = CConfig.Instance.AppConfig.BasicHttpLevel != CAppConfig.security_levels.None ?
            sBasicHttpBinding : cBH4.Name;
        cBasicHTTP.Contract = "Xi.Contracts.IResourceManagement";
        cService.Endpoints.Add(cBasicHTTP);

        // Read
        cBasicHTTP = new ServiceEndpointElement();
        cBasicHTTP.Name = "basicHttpRead";
        cBasicHTTP.Address = new Uri("BasicRead", UriKind.Relative);
        cBasicHTTP.Binding = "basicHttpBinding";
        // Read, write and poll always follow the level-selected binding, so with level None they
        // get no authentication at all.
        cBasicHTTP.BindingConfiguration = sBasicHttpBinding;
        cBasicHTTP.Contract = "Xi.Contracts.IRead";
        cService.Endpoints.Add(cBasicHTTP);

        // Write
        cBasicHTTP = new ServiceEndpointElement();
        cBasicHTTP.Name = "basicHttpWrite";
        cBasicHTTP.Address = new Uri("BasicWrite", UriKind.Relative);
        cBasicHTTP.Binding = "basicHttpBinding";
        cBasicHTTP.BindingConfiguration = sBasicHttpBinding;
        cBasicHTTP.Contract = "Xi.Contracts.IWrite";
        cService.Endpoints.Add(cBasicHTTP);

        // Poll
        cBasicHTTP = new ServiceEndpointElement();
        cBasicHTTP.Name = "basicHttpPoll";
        cBasicHTTP.Address = new Uri("BasicPoll", UriKind.Relative);
        cBasicHTTP.Binding = "basicHttpBinding";
        cBasicHTTP.BindingConfiguration = sBasicHttpBinding;
        cBasicHTTP.Contract = "Xi.Contracts.IPoll";
        cService.Endpoints.Add(cBasicHTTP);
    }
}
}
