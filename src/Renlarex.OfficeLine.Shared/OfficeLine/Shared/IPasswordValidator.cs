/*
 * Defines single password checks, each tagged by its kind: length or character class.
 */
namespace Renlarex.OfficeLine.Shared
{
  public enum ValidatorTypes
  {
    Length,
    CharClass
  }

  public interface IPasswordValidator
  {
    bool Validate(string password);

    string ValidationErrorMessage { get; }
    ValidatorTypes ValidatorType { get; }
  }
}
