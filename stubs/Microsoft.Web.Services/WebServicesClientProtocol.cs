/*
 * Stand-in for the Web Services Enhancements (WSE) client protocol, which no package registry
 * serves: only the base class the 024 proxy derives from. It adds no WS-Security headers; calls
 * go out as plain SOAP through SoapHttpClientProtocol.
 */
using System.Web.Services.Protocols;

namespace Microsoft.Web.Services
{
    public class WebServicesClientProtocol : SoapHttpClientProtocol
    {
    }
}
