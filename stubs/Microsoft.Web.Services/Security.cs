/*
 * Stand-in for the WSE security types that 009's MyOwnPasswordProvider uses: the password
 * provider interface and the username token it is handed. No pipeline here calls the provider.
 */
namespace Microsoft.Web.Services.Security
{
    public interface IPasswordProvider
    {
        string GetPassword(UsernameToken token);
    }

    public class UsernameToken
    {
        public UsernameToken(string username)
        {
            Username = username;
        }

        public string Username { get; private set; }
    }
}
