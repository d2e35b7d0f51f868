using System;
using System.ServiceModel;
using System.ServiceModel.Channels;

namespace Ralvero.Valvario.KMC.CallbackServiceReference
{
    public interface ICallbackServiceChannel : ICallbackService, IClientChannel
    {
    }

    /// <summary>
    /// svcutil-style duplex client of the server's push channel (CallbackService). The binding is made in code
    /// (dual HTTP, no message size limit), so no configuration file has to name the endpoint.
    /// </summary>
    public partial class CallbackServiceClient : DuplexClientBase<ICallbackService>, ICallbackService
    {
        public CallbackServiceClient(InstanceContext callbackInstance, string endpointConfigurationName, string remoteAddress)
            : base(callbackInstance, CreateBinding(), new EndpointAddress(remoteAddress))
        {
        }

        static Binding CreateBinding() => new WSDualHttpBinding(WSDualHttpSecurityMode.None)
        {
            MaxReceivedMessageSize = int.MaxValue,
            ReaderQuotas = System.Xml.XmlDictionaryReaderQuotas.Max,
        };

        public GalleVio.CallbackId Regist(GalleVio.LoginKey loginKey, string mcId) => base.Channel.Regist(loginKey, mcId);
        public GalleVio.CallbackId Regist2(GalleVio.LoginKey loginKey, GalleVio.CallbackRegistArgs args) => base.Channel.Regist2(loginKey, args);
        public void Unregist(GalleVio.LoginKey loginKey, GalleVio.CallbackId id) => base.Channel.Unregist(loginKey, id);
        public void RecoverLife(GalleVio.LoginKey loginKey, GalleVio.CallbackId id) => base.Channel.RecoverLife(loginKey, id);

        // WebCallback hands the session's key as the string it is.
        public GalleVio.CallbackId Regist2(string loginKey, GalleVio.CallbackRegistArgs args) => Regist2((GalleVio.LoginKey)loginKey, args);
        public void Unregist(string loginKey, GalleVio.CallbackId id) => Unregist((GalleVio.LoginKey)loginKey, id);
        public void RecoverLife(string loginKey, GalleVio.CallbackId id) => RecoverLife((GalleVio.LoginKey)loginKey, id);
    }
}
