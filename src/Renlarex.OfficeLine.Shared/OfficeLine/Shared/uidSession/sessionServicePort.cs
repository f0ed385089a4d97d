using System.CodeDom.Compiler;
using System.ServiceModel;
using System.Threading.Tasks;

namespace Renlarex.OfficeLine.Shared.uidSession
{
  [ServiceContract(Namespace = "https://finanzonline.bmf.gv.at/fon/ws/session", ConfigurationName = "uidSession.sessionServicePort")]
  [GeneratedCode("System.ServiceModel", "4.0.0.0")]
  public interface sessionServicePort
  {
    [OperationContract(Action = "login", ReplyAction = "*")]
    loginResponse login(loginRequest request);

    [OperationContract(Action = "login", ReplyAction = "*")]
    Task<loginResponse> loginAsync(loginRequest request);

    [OperationContract(Action = "logout", ReplyAction = "*")]
    logoutResponse logout(logoutRequest request);

    [OperationContract(Action = "logout", ReplyAction = "*")]
    Task<logoutResponse> logoutAsync(logoutRequest request);
  }
}
