using System;

namespace Ralvero.Valvario.KMC.CallbackServiceReference
{
    // CallbackService
    [System.ServiceModel.ServiceContractAttribute(Namespace = "http://Ralvero.Valvario.KMS", ConfigurationName = "CallbackServiceReference.ICallbackService", CallbackContract = typeof(ICallbackServiceCallback))]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public interface ICallbackService
    {
        [System.ServiceModel.OperationContractAttribute(Action = "http://Ralvero.Valvario.KMS/ICallbackService/Regist", ReplyAction = "http://Ralvero.Valvario.KMS/ICallbackService/RegistResponse")]
        GalleVio.CallbackId Regist(GalleVio.LoginKey loginKey, string mcId);
        
        [System.ServiceModel.OperationContractAttribute(Action = "http://Ralvero.Valvario.KMS/ICallbackService/Regist2", ReplyAction = "http://Ralvero.Valvario.KMS/ICallbackService/Regist2Response")]
        GalleVio.CallbackId Regist2(GalleVio.LoginKey loginKey, GalleVio.CallbackRegistArgs args);
        
        [System.ServiceModel.OperationContractAttribute(Action = "http://Ralvero.Valvario.KMS/ICallbackService/Unregist", ReplyAction = "http://Ralvero.Valvario.KMS/ICallbackService/UnregistResponse")]
        void Unregist(GalleVio.LoginKey loginKey, GalleVio.CallbackId id);

        [System.ServiceModel.OperationContractAttribute(Action = "http://Ralvero.Valvario.KMS/ICallbackService/RecoverLife", ReplyAction = "http://Ralvero.Valvario.KMS/ICallbackService/RecoverLifeResponse")]
        void RecoverLife(GalleVio.LoginKey loginKey, GalleVio.CallbackId id);
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public interface ICallbackServiceCallback
    {
        [System.ServiceModel.OperationContractAttribute(Action="http://Ralvero.Valvario.KMS/ICallbackService/Notify", ReplyAction="http://Ralvero.Valvario.KMS/ICallbackService/NotifyResponse")]
        void Notify(byte[] infoBytes);
    }
}
