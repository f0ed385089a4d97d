using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics;
using System.ServiceModel;

namespace Renlarex.OfficeLine.Shared.uidAbfrage
{
  [MessageContract(WrapperName = "uidAbfrageServiceRequest", WrapperNamespace = "https://finanzonline.bmf.gv.at/fon/ws/uidAbfrage", IsWrapped = true)]
  [DebuggerStepThrough]
  [EditorBrowsable(EditorBrowsableState.Advanced)]
  [GeneratedCode("System.ServiceModel", "4.0.0.0")]
  public class uidAbfrageServiceRequest
  {
    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/uidAbfrage", Order = 0)]
    public string tid;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/uidAbfrage", Order = 1)]
    public string benid;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/uidAbfrage", Order = 2)]
    public string id;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/uidAbfrage", Order = 3)]
    public string uid_tn;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/uidAbfrage", Order = 4)]
    public string uid;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/uidAbfrage", Order = 5)]
    public string stufe;
  }

  [MessageContract(WrapperName = "uidAbfrageServiceResponse", WrapperNamespace = "https://finanzonline.bmf.gv.at/fon/ws/uidAbfrage", IsWrapped = true)]
  [DebuggerStepThrough]
  [EditorBrowsable(EditorBrowsableState.Advanced)]
  [GeneratedCode("System.ServiceModel", "4.0.0.0")]
  public class uidAbfrageServiceResponse
  {
    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/uidAbfrage", Order = 0)]
    public int rc;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/uidAbfrage", Order = 1)]
    public string msg;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/uidAbfrage", Order = 2)]
    public string name;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/uidAbfrage", Order = 3)]
    public string adrz1;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/uidAbfrage", Order = 4)]
    public string adrz2;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/uidAbfrage", Order = 5)]
    public string adrz3;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/uidAbfrage", Order = 6)]
    public string adrz4;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/uidAbfrage", Order = 7)]
    public string adrz5;

    [MessageBodyMember(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/uidAbfrage", Order = 8)]
    public string adrz6;
  }

  [DebuggerStepThrough]
  [GeneratedCode("System.ServiceModel", "4.0.0.0")]
  public class uidAbfragePortClient : ClientBase<uidAbfragePort>, uidAbfragePort
  {
    public uidAbfragePortClient(System.ServiceModel.Channels.Binding binding, EndpointAddress remoteAddress)
      : base(binding, remoteAddress)
    {
    }

    [EditorBrowsable(EditorBrowsableState.Advanced)]
    uidAbfrageServiceResponse uidAbfragePort.uidAbfrage(uidAbfrageServiceRequest request)
    {
      return Channel.uidAbfrage(request);
    }

    System.Threading.Tasks.Task<uidAbfrageServiceResponse> uidAbfragePort.uidAbfrageAsync(uidAbfrageServiceRequest request)
    {
      return Channel.uidAbfrageAsync(request);
    }

    /// <summary>
    /// Returns rc: 0 when the number is valid, otherwise msg holds the reason.
    /// </summary>
    public int uidAbfrage(string tid, string benid, string id, string uid_tn, string uid, string stufe, out string msg,
      out string name, out string adrz1, out string adrz2, out string adrz3, out string adrz4, out string adrz5, out string adrz6)
    {
      var inValue = new uidAbfrageServiceRequest { tid = tid, benid = benid, id = id, uid_tn = uid_tn, uid = uid, stufe = stufe };
      var retVal = ((uidAbfragePort)this).uidAbfrage(inValue);
      msg = retVal.msg;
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
