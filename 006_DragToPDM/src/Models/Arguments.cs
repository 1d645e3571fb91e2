/*
 * Reads a named option from the command line, written as Name:=value and matched to an Args name
 * ignoring case.
 */
using System;

namespace DragToPDM.Models
{
    public static class Arguments
    {
        #region Public Enum

        public enum Args
        {
            CreateLog,
            PathLog,
            DayLog,
            View,
            Login,
            SPathFileSelection,
            Language,
        }

        #endregion Public Enum

        #region Public Methods

        public static string Get(Args argument)
        {
            try
            {
                string[] args = Environment.GetCommandLineArgs();

                // The first element is the program path, so a single element means no options were
                // passed.
                if (args.Length == 1)
                {
                    return "";
                }

                // The first matching option wins, and an exception anywhere ends in the same empty
                // result as no match.
                foreach (var arg in args)
                {
                    // Check if the argument contains the separator for argument value
                    if (arg.Contains(":="))
                    {
                        // Separate argument and value
                        var argumentdef = arg.Replace(":=", "¤").Split('¤');
                        var argumentType = argumentdef[0];
                        var argumentValue = argumentdef[1];

                        // Result does match asked argument
                        if (argumentType.ToLower() == argument.ToString().ToLower())
                        {
                            return argumentValue;
                        }
                    }
                }
            }
            catch (Exception)
            {
                // Do nothing
            }

            // No matching arguments
            return "";
        }

        #endregion Public Methods
    }
}
