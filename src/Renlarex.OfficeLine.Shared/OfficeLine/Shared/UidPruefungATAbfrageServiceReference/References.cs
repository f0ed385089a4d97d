namespace Renlarex.OfficeLine.Shared.UidPruefungATAbfrageServiceReference {
    using System.Runtime.Serialization;
    using System;
    using System.ComponentModel;
    
    
    [System.ServiceModel.ServiceContractAttribute(Namespace="https://finanzonline.bmf.gv.at/fon/ws/uid", ConfigurationName="UidPruefungATAbfrageServiceReference.uidAbfragePort")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public interface uidAbfragePort {
        
        [System.ServiceModel.OperationContractAttribute(Action="uidAbfrage", ReplyAction="*")]
        uidAbfrageResponse uidAbfrage(uidAbfrageRequest request);
    }
    
    [System.ServiceModel.MessageContractAttribute(WrapperName="uidAbfrageRequest", WrapperNamespace="https://finanzonline.bmf.gv.at/fon/ws/uid", IsWrapped=true)]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public class uidAbfrageRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://finanzonline.bmf.gv.at/fon/ws/uid", Order=0)]
        public string sessionid;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://finanzonline.bmf.gv.at/fon/ws/uid", Order=1)]
        public string tid;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://finanzonline.bmf.gv.at/fon/ws/uid", Order=2)]
        public string benid;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://finanzonline.bmf.gv.at/fon/ws/uid", Order=3)]
        public string uid_tn;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://finanzonline.bmf.gv.at/fon/ws/uid", Order=4)]
        public string uid;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://finanzonline.bmf.gv.at/fon/ws/uid", Order=5)]
        public string stufe;
        
        public uidAbfrageRequest() {
        }
        
        public uidAbfrageRequest(string sessionid, string tid, string benid, string uid_tn, string uid, string stufe) {
            this.sessionid = sessionid;
            this.tid = tid;
            this.benid = benid;
            this.uid_tn = uid_tn;
            this.uid = uid;
            this.stufe = stufe;
        }
    }
    
    [System.ServiceModel.MessageContractAttribute(WrapperName="uidAbfrageResponse", WrapperNamespace="https://finanzonline.bmf.gv.at/fon/ws/uid", IsWrapped=true)]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    public class uidAbfrageResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://finanzonline.bmf.gv.at/fon/ws/uid", Order=0)]
        public string rc;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://finanzonline.bmf.gv.at/fon/ws/uid", Order=1)]
        public string name;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://finanzonline.bmf.gv.at/fon/ws/uid", Order=2)]
        public string adrz1;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://finanzonline.bmf.gv.at/fon/ws/uid", Order=3)]
        public string adrz2;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://finanzonline.bmf.gv.at/fon/ws/uid", Order=4)]
        public string adrz3;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://finanzonline.bmf.gv.at/fon/ws/uid", Order=5)]
        public string adrz4;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://finanzonline.bmf.gv.at/fon/ws/uid", Order=6)]
        public string adrz5;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://finanzonline.bmf.gv.at/fon/ws/uid", Order=7)]
        public string adrz6;
        
        public uidAbfrageResponse() {
        }
        
        public uidAbfrageResponse(string rc, string name, string adrz1, string adrz2, string adrz3, string adrz4, string adrz5, string adrz6) {
            this.rc = rc;
            this.name = name;
            this.adrz1 = adrz1;
            this.adrz2 = adrz2;
            this.adrz3 = adrz3;
            this.adrz4 = adrz4;
            this.adrz5 = adrz5;
            this.adrz6 = adrz6;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public class uidAbfragePortClient : System.ServiceModel.ClientBase<uidAbfragePort>, uidAbfragePort {
        
        public uidAbfragePortClient() {
        }
        
        public uidAbfragePortClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public uidAbfragePortClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public uidAbfragePortClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public uidAbfragePortClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
        uidAbfrageResponse uidAbfragePort.uidAbfrage(uidAbfrageRequest request) {
            return base.Channel.uidAbfrage(request);
        }
        
        public string uidAbfrage(string sessionid, string tid, string benid, string uid_tn, string uid, string stufe, out string name, out string adrz1, out string adrz2, out string adrz3, out string adrz4, out string adrz5, out string adrz6) {
            uidAbfrageRequest inValue = new uidAbfrageRequest();
            inValue.sessionid = sessionid;
            inValue.tid = tid;
            inValue.benid = benid;
            inValue.uid_tn = uid_tn;
            inValue.uid = uid;
            inValue.stufe = stufe;
            uidAbfrageResponse retVal = ((uidAbfragePort)(this)).uidAbfrage(inValue);
            name = retVal.name;
            adrz1 = retVal.adrz1;
            adrz2 = retVal.adrz2;
            adrz3 = retVal.adrz3;
            adrz4 = retVal.adrz4;
            adrz5 = retVal.adrz5;
            adrz6 = retVal.adrz6;
            return retVal.rc;
        }
    }
}
namespace Renlarex.OfficeLine.Shared.UidPruefungATSessionServiceReference {
    using System.Runtime.Serialization;
    using System;
    using System.ComponentModel;
    
    
    [System.ServiceModel.ServiceContractAttribute(Namespace="urn:SessionWSIService", ConfigurationName="UidPruefungATSessionServiceReference.SessionWSI")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    internal interface SessionWSI {
        
        [System.ServiceModel.OperationContractAttribute(Action="", ReplyAction="*")]
        [return: System.ServiceModel.MessageParameterAttribute(Name="Version")]
        string GetVersion();
        
        [System.ServiceModel.OperationContractAttribute(Action="", ReplyAction="*")]
        LoginResponse Login(LoginRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="", ReplyAction="*")]
        LogoutResponse Logout(LogoutRequest request);
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="urn:SessionWSIService")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    internal class LoginResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string Result;
        
        public LoginResponseBody() {
        }
        
        public LoginResponseBody(string Result) {
            this.Result = Result;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    internal class LogoutResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="LogoutResponse", Namespace="urn:SessionWSIService", Order=0)]
        public LogoutResponseBody Body;
        
        public LogoutResponse() {
        }
        
        public LogoutResponse(LogoutResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    internal class SessionWSIClient : System.ServiceModel.ClientBase<SessionWSI>, SessionWSI {
        
        public SessionWSIClient() {
        }
        
        public SessionWSIClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public SessionWSIClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public SessionWSIClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public SessionWSIClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        public string GetVersion() {
            return base.Channel.GetVersion();
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        LoginResponse SessionWSI.Login(LoginRequest request) {
            return base.Channel.Login(request);
        }
        
        public string Login(string tid, string benid, string pin) {
            LoginRequest inValue = new LoginRequest();
            inValue.Body = new LoginRequestBody();
            inValue.Body.tid = tid;
            inValue.Body.benid = benid;
            inValue.Body.pin = pin;
            LoginResponse retVal = ((SessionWSI)(this)).Login(inValue);
            return retVal.Body.Result;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        LogoutResponse SessionWSI.Logout(LogoutRequest request) {
            return base.Channel.Logout(request);
        }
        
        public string Logout(string id, string tid, string benid) {
            LogoutRequest inValue = new LogoutRequest();
            inValue.Body = new LogoutRequestBody();
            inValue.Body.id = id;
            inValue.Body.tid = tid;
            inValue.Body.benid = benid;
            LogoutResponse retVal = ((SessionWSI)(this)).Logout(inValue);
            return retVal.Body.Result;
        }
    }
}
