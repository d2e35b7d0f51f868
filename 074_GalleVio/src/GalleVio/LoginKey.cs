namespace GalleVio
{
    /// <summary>
    /// The session key the server hands out at login; every later call carries it.
    /// </summary>
    public class LoginKey
    {
        public string Key { get; set; } = "";

        public static explicit operator LoginKey(string key) => new LoginKey { Key = key ?? "" };

        public static implicit operator string(LoginKey key) => key?.Key ?? "";

        public override string ToString() => Key;
    }
}
