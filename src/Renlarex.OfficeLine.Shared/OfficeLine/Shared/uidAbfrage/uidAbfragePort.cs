using System.CodeDom.Compiler;
using System.ServiceModel;
using System.Threading.Tasks;

namespace Renlarex.OfficeLine.Shared.uidAbfrage
{
  [ServiceContract(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/uidAbfrage", ConfigurationName = "uidAbfrage.uidAbfragePort")]
  [GeneratedCode("System.ServiceModel", "4.0.0.0")]
  public interface uidAbfragePort
  {
    [OperationContract(Action = "uidAbfrage", ReplyAction = "*")]
    uidAbfrageServiceResponse uidAbfrage(uidAbfrageServiceRequest request);

    [OperationContract(Action = "uidAbfrage", ReplyAction = "*")]
    Task<uidAbfrageServiceResponse> uidAbfrageAsync(uidAbfrageServiceRequest request);
  }
}
