namespace Renlarex.Core.Repository
{
	/// <summary>
	/// Ein Eintrag der Prüfung (<see cref="IRepositoryElement.Validate"/>): Element, Art und Meldung.
	/// </summary>
	public class RepositoryValidationError
	{
		public RepositoryValidationError(IRepositoryElement element, MessageType messageType, string message)
		{
			Element = element;
			MessageType = messageType;
			Message = message;
		}

		public IRepositoryElement Element { get; private set; }

		public MessageType MessageType { get; private set; }

		public string Message { get; private set; }
	}
}
