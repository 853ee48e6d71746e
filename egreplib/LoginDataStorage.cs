/*
 * Holds a computer name, user name and password as plain settable strings, with no checks or
 * defaults.
 */
namespace e_grep {
    public class LoginDataStorage {
        public string ComputerName {
            get;
            set;
        }

        public string Username {
            get;
            set;
        }

        public string Password {
            get;
            set;
        }
    }
}
