/*
 * Contract for a plug-in: a name, a key checked on load, and init and term hooks.
 */
namespace Ralvero.Common.Data;

public abstract class PluginBase {
  public abstract string Name { get; }
  public abstract string AuthenticationKey { get; }

  public abstract bool Init();
  public abstract bool Term();
}
