/*
 * An immutable user id and password, read by TokenManagement to build its Digest authenticators.
 */
namespace ProDemand.Models
{
    public class UserCredentials
    {
        public string userId { get; }
        public string password { get; }

        public UserCredentials(string userId, string password)
        {
            this.userId = userId;
            this.password = password;
        }
    }
}
