using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics;
using System.ServiceModel;

namespace Renlarex.OfficeLine.Shared.uidSession
{
  [MessageContract(WrapperName = "loginRequest", WrapperNamespace = "https://finanzonline.bmf.gv.at/fon/ws/session", IsWrapped = true)]
  [DebuggerStepThrough]
  [EditorBrowsable(EditorBrowsableState.Advanced)]
  [GeneratedCode("System.ServiceModel", "4.0.0.0")]
  public class loginRequest
  {
    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/session", Order = 0)]
    public string tid;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/session", Order = 1)]
    public string benid;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/session", Order = 2)]
    public string pin;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/session", Order = 3)]
    public string herstellerid;
  }

  [MessageContract(WrapperName = "loginResponse", WrapperNamespace = "https://finanzonline.bmf.gv.at/fon/ws/session", IsWrapped = true)]
  [DebuggerStepThrough]
  [EditorBrowsable(EditorBrowsableState.Advanced)]
  [GeneratedCode("System.ServiceModel", "4.0.0.0")]
  public class loginResponse
  {
    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/session", Order = 0)]
    public string id;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/session", Order = 1)]
    public int rc;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/session", Order = 2)]
    public string msg;
  }

  [MessageContract(WrapperName = "logoutRequest", WrapperNamespace = "https://finanzonline.bmf.gv.at/fon/ws/session", IsWrapped = true)]
  [DebuggerStepThrough]
  [EditorBrowsable(EditorBrowsableState.Advanced)]
  [GeneratedCode("System.ServiceModel", "4.0.0.0")]
  public class logoutRequest
  {
    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/session", Order = 0)]
    public string tid;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/session", Order = 1)]
    public string benid;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/session", Order = 2)]
    public string id;
  }

  [MessageContract(WrapperName = "logoutResponse", WrapperNamespace = "https://finanzonline.bmf.gv.at/fon/ws/session", IsWrapped = true)]
  [DebuggerStepThrough]
  [EditorBrowsable(EditorBrowsableState.Advanced)]
  [GeneratedCode("System.ServiceModel", "4.0.0.0")]
  public class logoutResponse
  {
    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/session", Order = 0)]
    public int rc;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/session", Order = 1)]
    public string msg;
  }

  [DebuggerStepThrough]
  [GeneratedCode("System.ServiceModel", "4.0.0.0")]
  public class sessionServicePortClient : ClientBase<sessionServicePort>, sessionServicePort
  {
    public sessionServicePortClient(System.ServiceModel.Channels.Binding binding, EndpointAddress remoteAddress)
      : base(binding, remoteAddress)
    {
    }

    [EditorBrowsable(EditorBrowsableState.Advanced)]
    loginResponse sessionServicePort.login(loginRequest request)
    {
      return Channel.login(request);
    }

    System.Threading.Tasks.Task<loginResponse> sessionServicePort.loginAsync(loginRequest request)
    {
      return Channel.loginAsync(request);
    }

    /// <summary>
    /// Returns the session id; rc 0 means success, otherwise msg holds the reason.
    /// </summary>
    public string login(string tid, string benid, string pin, string herstellerid, out int rc, out string msg)
    {
      var inValue = new loginRequest { tid = tid, benid = benid, pin = pin, herstellerid = herstellerid };
      var retVal = ((sessionServicePort)this).login(inValue);
      rc = retVal.rc;
      msg = retVal.msg;
      return retVal.id;
    }

    [EditorBrowsable(EditorBrowsableState.Advanced)]
    logoutResponse sessionServicePort.logout(logoutRequest request)
    {
      return Channel.logout(request);
    }

    System.Threading.Tasks.Task<logoutResponse> sessionServicePort.logoutAsync(logoutRequest request)
    {
      return Channel.logoutAsync(request);
    }

    public int logout(string tid, string benid, string id, out string msg)
    {
      var inValue = new logoutRequest { tid = tid, benid = benid, id = id };
      var retVal = ((sessionServicePort)this).logout(inValue);
      msg = retVal.msg;
      return retVal.rc;
    }
  }
}
